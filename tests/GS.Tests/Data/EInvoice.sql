REPLACE INTO Impostazioni (chiave, valore) VALUES ('denominazione','Rossi Forniture Srl'),('pIva','01234567897'),('codFiscale','01234567897'),
 ('indirizzo','Via Roma 10'),('cap','20121'),('citta','Milano'),('provincia','MI'),('RIRegimeFiscale','RF01');
INSERT INTO Comune (IDComune, Nome, CAP, IDProvincia, Attivo, idNazione) SELECT 1, 'Torino', '10121', IDProvincia, 1, 1 FROM Provincia WHERE Sigla = 'TO';
INSERT INTO Cliente (idCliente, tipologia, ragioneSociale, FECodIdentificativoDestinatario, FEFlgViaPec, pIva, attivo) VALUES
 (1, 2, 'Bianchi Spa', 'ABC1234', 0, '09876543217', 1), (2, 2, 'Comune di Torino', 'UF1234', 0, '00514490010', 1), (3, 2, 'Verdi Srl', NULL, 0, '11122233344', 1);
INSERT INTO IndirizzoCliente (idIndirizzoCliente, idCliente, indirizzo, idComune, IdNazione, IdTipoIndirizzo, attivo) VALUES
 (1, 1, 'Corso Francia 1', 1, 1, 1, 1), (2, 2, 'Piazza Palazzo di Citta 1', 1, 1, 1, 1), (3, 3, 'Via Po 3', 1, 1, 1, 1);
INSERT INTO Ordine (idOrdine, tipologia, dataOrdine, numero, idCliente, idIndirizzoFatturazione, IdValuta, imponibile, imposta, totale) VALUES
 (1, 1, '2026-03-02', 1, 1, 1, 1, 100, 22, 122), (2, 1, '2026-03-03', 2, 2, 2, 1, 100, 22, 122), (3, 1, '2026-03-04', 3, 3, 3, 1, 100, 22, 122);
INSERT INTO ProdottoOrdine (idOrdine, nome, qta, prezzo, iva, IdIva, Imponibile, SiglaMisura) VALUES
 (1, 'Consulenza', 1, 100, 22, 1, 100, 'H'), (2, 'Consulenza', 1, 100, 22, 1, 100, 'H'), (3, 'Consulenza', 1, 100, 22, 1, 100, 'H');
