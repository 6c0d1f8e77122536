-- Company database (GestionaleSemplice): tables, base rows, then the stored procedures and
-- functions. Run by License.Script.ValidaDatabase inside the already-created, selected database.
-- Tables and columns are those of the GSDataModel entities (types, precisions, keys and links as
-- OnModelCreating gives them) and of the SQL written in the program.

-- ---------------------------------------------------------------------------------------------
-- Tables
-- ---------------------------------------------------------------------------------------------

CREATE TABLE project (
  Versione TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (Versione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Impostazioni (
  chiave VARCHAR(50) NOT NULL,
  valore TEXT NULL,
  PRIMARY KEY (chiave)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Sys_TipologieGestite (
  Tipologia VARCHAR(50) NOT NULL,
  DesTipologia VARCHAR(250) NOT NULL,
  PRIMARY KEY (Tipologia)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Sys_SettingsTipoligie (
  Id_Setting INT NOT NULL AUTO_INCREMENT,
  Tipologia VARCHAR(50) NOT NULL,
  CodSetting VARCHAR(50) NULL,
  ValueSetting VARCHAR(250) NULL,
  PRIMARY KEY (Id_Setting)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_TipologiaDocumento (
  IdTipoDoc TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  DesTipoDoc VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdTipoDoc)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_SottoTipoFattura (
  IdSTFattura TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  DesSTFattura VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdSTFattura)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_StatoOrdine (
  IdStatoOrdine TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  DesStatoOrdine VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdStatoOrdine)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_TipoAzioni (
  IdTipoAzione TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  DesTipoAzione VARCHAR(150) NOT NULL,
  PRIMARY KEY (IdTipoAzione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_TipologiaProdotti (
  IdTipoProd TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  DesTipoProd VARCHAR(50) NOT NULL,
  FlgVisibile TINYINT UNSIGNED NOT NULL,
  FlgMovMagazzino TINYINT UNSIGNED NOT NULL,
  FlgFCI TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdTipoProd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Valute (
  IdValuta TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  Descrizione VARCHAR(100) NOT NULL,
  Simbolo VARCHAR(10) NOT NULL,
  FlgRiferimento TINYINT UNSIGNED NOT NULL,
  Tasso DECIMAL(4,2) NOT NULL,
  FlgPredefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdValuta)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Regimi (
  IdRegime TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  EtichettaRegime VARCHAR(30) NOT NULL,
  TestoStampa VARCHAR(300) NULL,
  FlgDefault TINYINT(1) NOT NULL,
  PRIMARY KEY (IdRegime)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Ritenute (
  IdRitenuta TINYINT UNSIGNED NOT NULL AUTO_INCREMENT,
  Tasso DECIMAL(4,2) NOT NULL,
  Descrizione VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdRitenuta)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Nazioni (
  IdNazione SMALLINT NOT NULL AUTO_INCREMENT,
  SiglaNazione VARCHAR(2) NULL,
  DesNazione VARCHAR(200) NULL,
  PRIMARY KEY (IdNazione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Regione (
  IDRegione INT NOT NULL AUTO_INCREMENT,
  Nome VARCHAR(250) NOT NULL,
  Sigla VARCHAR(10) NULL,
  IDNazione SMALLINT NULL,
  Attivo TINYINT(1) NULL,
  PRIMARY KEY (IDRegione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Provincia (
  IDProvincia INT NOT NULL AUTO_INCREMENT,
  Nome VARCHAR(100) NOT NULL,
  Sigla VARCHAR(10) NULL,
  IDRegione INT NULL,
  IDNazione SMALLINT NULL,
  Attivo TINYINT(1) NULL,
  PRIMARY KEY (IDProvincia)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Comune (
  IDComune INT NOT NULL AUTO_INCREMENT,
  Nome VARCHAR(100) NOT NULL,
  CAP VARCHAR(50) NULL,
  IDProvincia INT NULL,
  Attivo TINYINT(1) NULL,
  idNazione SMALLINT NULL,
  CodCatastale VARCHAR(4) NULL,
  PRIMARY KEY (IDComune)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Iva (
  idIva INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(50) NULL,
  descrizione VARCHAR(255) NULL,
  tasso DECIMAL(4,2) NOT NULL,
  detraibile DECIMAL(5,2) NULL,
  predefinito TINYINT(1) NOT NULL,
  Natura VARCHAR(10) NULL,
  RiferimentoNormativo VARCHAR(255) NULL,
  PRIMARY KEY (idIva)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Misura (
  IdMisura SMALLINT NOT NULL AUTO_INCREMENT,
  sigla VARCHAR(10) NULL,
  PRIMARY KEY (IdMisura)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Produttore (
  idProduttore INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(100) NULL,
  PRIMARY KEY (idProduttore)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Categoria (
  idCategoria INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(45) NULL,
  descrizione VARCHAR(127) NULL,
  genitore INT NULL,
  PRIMARY KEY (idCategoria)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Listino (
  idListino INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(50) NULL,
  sconto DECIMAL(5,2) NULL,
  PRIMARY KEY (idListino)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Listini (
  IdListino SMALLINT NOT NULL AUTO_INCREMENT,
  DesListino VARCHAR(150) NOT NULL,
  Percentuale DECIMAL(5,2) NOT NULL,
  FlgAttivo TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdListino)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE TipoPagamento (
  idTipoPagamento INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(50) NULL,
  descrizione VARCHAR(255) NULL,
  predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (idTipoPagamento)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE TipoMovimento (
  idTipoMovimento INT NOT NULL AUTO_INCREMENT,
  codice VARCHAR(10) NULL,
  causale VARCHAR(100) NULL,
  segno TINYINT(1) NOT NULL,
  predefinito TINYINT(1) NULL,
  PRIMARY KEY (idTipoMovimento)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Vettore (
  idVettore INT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(150) NULL,
  predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (idVettore)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_AspettoBeni (
  IdApsBeni SMALLINT NOT NULL AUTO_INCREMENT,
  DesAspBeni VARCHAR(200) NOT NULL,
  Predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdApsBeni)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_CausaliTrasporto (
  IdCauTras SMALLINT NOT NULL AUTO_INCREMENT,
  DesCauTras VARCHAR(200) NOT NULL,
  Predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdCauTras)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_IncaricatoTrasporto (
  IdIncTras SMALLINT NOT NULL AUTO_INCREMENT,
  DesIncTras VARCHAR(200) NOT NULL,
  Predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdIncTras)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_PortoTrasporto (
  IdPorto SMALLINT NOT NULL AUTO_INCREMENT,
  DesPorto VARCHAR(200) NOT NULL,
  Predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdPorto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_TipoDDT (
  IdTipoddt SMALLINT NOT NULL AUTO_INCREMENT,
  DesTipoDdt VARCHAR(200) NOT NULL,
  Predefinito TINYINT(1) NOT NULL,
  PRIMARY KEY (IdTipoddt)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_ContoSpese (
  IdContoSpese SMALLINT NOT NULL AUTO_INCREMENT,
  DesContoSpese VARCHAR(200) NOT NULL,
  PRIMARY KEY (IdContoSpese)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_Spese (
  IdSpese SMALLINT NOT NULL AUTO_INCREMENT,
  DesSpese VARCHAR(50) NOT NULL,
  Importo DECIMAL(12,2) NOT NULL,
  IdIva INT NOT NULL,
  FlgAttivo TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdSpese)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_GruppiFatturazione (
  IdGruppoFat SMALLINT NOT NULL AUTO_INCREMENT,
  DesGruppoFat VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdGruppoFat)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_NumerazioneDocumenti (
  IdNumDoc SMALLINT NOT NULL AUTO_INCREMENT,
  NameNumDoc VARCHAR(10) NOT NULL,
  IdTipoDoc TINYINT UNSIGNED NOT NULL,
  FlgAttivo TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdNumDoc)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_PartizioneLiquidazioneIVA (
  IdPartLiqIva SMALLINT NOT NULL,
  DesPartLiqIva VARCHAR(250) NOT NULL,
  IniPeriodo VARCHAR(20) NULL,
  FinePeriodo VARCHAR(20) NULL,
  FlgAttivo TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdPartLiqIva)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Dat_LiquidazioneIVA (
  IdLiqIVA INT NOT NULL AUTO_INCREMENT,
  IdPartLiqIva SMALLINT NOT NULL,
  AnnoPartLiqIva SMALLINT NOT NULL,
  CodicePartLiqIva VARCHAR(50) NOT NULL,
  Importo DECIMAL(12,2) NOT NULL,
  PRIMARY KEY (IdLiqIVA)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_AccountEmail (
  IdAccount SMALLINT NOT NULL AUTO_INCREMENT,
  DesAccount VARCHAR(50) NULL,
  Server VARCHAR(50) NULL,
  Email VARCHAR(50) NULL,
  Utente VARCHAR(50) NULL,
  Pwd VARCHAR(50) NULL,
  Oggetto VARCHAR(250) NULL,
  Testo TEXT NULL,
  FlgAbilitaInvio TINYINT UNSIGNED NULL,
  FlgAbilitaSSL TINYINT UNSIGNED NULL,
  FlgRiceviCopia TINYINT UNSIGNED NULL,
  PRIMARY KEY (IdAccount)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_LayoutStampa (
  IdLayout SMALLINT NOT NULL AUTO_INCREMENT,
  Nome VARCHAR(50) NOT NULL,
  Note VARCHAR(250) NULL,
  flgPredefinito TINYINT(1) NOT NULL,
  IdTipoDoc TINYINT UNSIGNED NOT NULL,
  IdTipoFattura TINYINT UNSIGNED NULL,
  PRIMARY KEY (IdLayout)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Print layout items. Positions, sizes and font sizes are MigraDoc units written as text
-- ("20mm"); heights and font sizes carry "mm", as the renderer reads the number before the "m".
-- CustomOption holds the options some items read (ACCONTOIMPSUPREZZOSI, NOIVADEF).
CREATE TABLE Dat_LayoutStampa (
  IdLayoutStampa INT NOT NULL AUTO_INCREMENT,
  IdLayout SMALLINT NOT NULL,
  IdModulo TINYINT UNSIGNED NOT NULL,
  Etichetta VARCHAR(50) NULL,
  PosX VARCHAR(10) NOT NULL,
  PosY VARCHAR(10) NOT NULL,
  Width VARCHAR(10) NOT NULL,
  Height VARCHAR(10) NULL,
  LabelFontName VARCHAR(50) NULL,
  LabelFontSize VARCHAR(10) NULL,
  LabelFontStyle VARCHAR(50) NULL,
  TextAlign VARCHAR(50) NULL,
  ElementFontName VARCHAR(50) NULL,
  ElementFontSize VARCHAR(10) NULL,
  ElementFontStyle VARCHAR(50) NULL,
  ElementTextAlign VARCHAR(50) NULL,
  Borders VARCHAR(50) NULL,
  GrigliaTabella TINYINT UNSIGNED NULL,
  ColumnItem TINYINT UNSIGNED NULL,
  ColonnaDBProdotti VARCHAR(50) NULL,
  TipoEtichetta VARCHAR(50) NULL,
  CustomOption VARCHAR(250) NULL,
  PRIMARY KEY (IdLayoutStampa),
  KEY IX_Dat_LayoutStampa_IdLayout (IdLayout)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- pIva and Cf are read by the program's own print queries; the entity does not map them.
CREATE TABLE Cliente (
  idCliente INT NOT NULL AUTO_INCREMENT,
  tipologia SMALLINT NULL,
  titolo VARCHAR(10) NULL,
  FECodIdentificativoDestinatario TEXT NULL,
  FEFlgViaPec TINYINT UNSIGNED NOT NULL DEFAULT 0,
  genere TINYINT(1) NULL,
  nome VARCHAR(200) NULL,
  cognome VARCHAR(200) NULL,
  ragioneSociale VARCHAR(200) NULL,
  nascita DATETIME NULL,
  fax VARCHAR(31) NULL,
  CelRiferimento VARCHAR(31) NULL,
  email VARCHAR(128) NULL,
  pec VARCHAR(128) NULL,
  website VARCHAR(256) NULL,
  idListino SMALLINT NULL,
  idPagamento INT NULL,
  sconto DECIMAL(5,2) NULL,
  note VARCHAR(512) NULL,
  attivo TINYINT(1) NOT NULL,
  IdNazione SMALLINT NULL,
  IdComuneNasc INT NULL,
  pIva VARCHAR(30) NULL,
  Cf VARCHAR(30) NULL,
  PRIMARY KEY (idCliente)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IndirizzoCliente (
  idIndirizzoCliente INT NOT NULL AUTO_INCREMENT,
  idCliente INT NOT NULL,
  indirizzo VARCHAR(255) NULL,
  idComune INT NULL,
  IdNazione SMALLINT NULL,
  IdTipoIndirizzo TINYINT UNSIGNED NOT NULL,
  Nome VARCHAR(200) NULL,
  Cognome VARCHAR(200) NULL,
  Company VARCHAR(200) NULL,
  PIva VARCHAR(30) NULL,
  CodFis VARCHAR(30) NULL,
  Tel VARCHAR(31) NULL,
  Cel VARCHAR(31) NULL,
  note VARCHAR(512) NULL,
  attivo TINYINT(1) NOT NULL,
  PRIMARY KEY (idIndirizzoCliente)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE AllegatoCliente (
  idAllegato BIGINT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(50) NULL,
  descrizione VARCHAR(255) NULL,
  path VARCHAR(255) NOT NULL,
  idCliente INT NOT NULL,
  PRIMARY KEY (idAllegato)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Fornitore (
  idFornitore INT NOT NULL AUTO_INCREMENT,
  ragioneSociale VARCHAR(120) NULL,
  nome VARCHAR(40) NULL,
  cognome VARCHAR(40) NULL,
  cf CHAR(16) NULL,
  piva CHAR(15) NULL,
  tel VARCHAR(31) NULL,
  fax VARCHAR(31) NULL,
  cell VARCHAR(31) NULL,
  email VARCHAR(128) NULL,
  pec VARCHAR(128) NULL,
  website VARCHAR(256) NULL,
  idPagamento INT NULL,
  note VARCHAR(512) NULL,
  attivo TINYINT(1) NOT NULL,
  IdNazione SMALLINT NULL,
  PRIMARY KEY (idFornitore)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IndirizzoFornitore (
  idIndirizzoFornitore INT NOT NULL AUTO_INCREMENT,
  idFornitore INT NOT NULL,
  indirizzo VARCHAR(255) NULL,
  idComune INT NULL,
  note VARCHAR(512) NULL,
  predefinito TINYINT(1) NOT NULL,
  attivo TINYINT(1) NOT NULL,
  PRIMARY KEY (idIndirizzoFornitore)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Prodotto (
  idProdotto BIGINT NOT NULL AUTO_INCREMENT,
  nome VARCHAR(250) NULL,
  descrizione VARCHAR(4000) NULL,
  riferimento VARCHAR(50) NULL,
  ean VARCHAR(50) NULL,
  idCategoria INT NULL,
  idFornitore INT NULL,
  idProduttore INT NULL,
  tipologia TINYINT UNSIGNED NOT NULL,
  idIva INT NOT NULL,
  IdIvaAcquisto INT NULL,
  idMisura SMALLINT NOT NULL,
  prezzo DECIMAL(12,4) NULL,
  sconto DECIMAL(5,2) NULL,
  raee DECIMAL(8,2) NULL,
  CostoAcquisto DECIMAL(12,4) NULL,
  h DECIMAL(18,2) NULL,
  w DECIMAL(18,2) NULL,
  l DECIMAL(18,2) NULL,
  peso DECIMAL(18,2) NULL,
  ScortaMinima INT NULL,
  attivo TINYINT(1) NOT NULL DEFAULT 1,
  PRIMARY KEY (idProdotto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE AllegatoProdotto (
  idAllegato BIGINT NOT NULL,
  nome VARCHAR(63) NULL,
  descrizione VARCHAR(255) NULL,
  path VARCHAR(255) NOT NULL,
  idProdotto BIGINT NULL,
  PRIMARY KEY (idAllegato)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Ass_ProdottoProdotti (
  Id_AssProdotti BIGINT NOT NULL AUTO_INCREMENT,
  Id_ProdottoPadre BIGINT NOT NULL,
  Id_Prodotto BIGINT NOT NULL,
  PRIMARY KEY (Id_AssProdotti)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ProdottoListino (
  idProdottoListino INT NOT NULL AUTO_INCREMENT,
  idProdotto BIGINT NOT NULL,
  idListino INT NOT NULL,
  prezzo DECIMAL(12,4) NULL,
  PRIMARY KEY (idProdottoListino)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Bas_GruppiFatturazioneProdotti (
  IdGruppoFatDet INT NOT NULL AUTO_INCREMENT,
  IdGruppoFat SMALLINT NOT NULL,
  idProdotto BIGINT NOT NULL,
  qta DECIMAL(10,2) NOT NULL,
  prezzo DECIMAL(12,4) NOT NULL,
  iva DECIMAL(4,2) NOT NULL,
  sconto DECIMAL(5,2) NULL,
  PRIMARY KEY (IdGruppoFatDet)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Ordine (
  idOrdine BIGINT NOT NULL AUTO_INCREMENT,
  tipologia TINYINT UNSIGNED NOT NULL,
  dataOrdine DATETIME NULL,
  numero BIGINT NULL,
  imponibile DECIMAL(12,4) NULL,
  imposta DECIMAL(12,4) NULL,
  totale DECIMAL(14,2) NULL,
  sconto DECIMAL(5,2) NULL,
  scontoprodotti DECIMAL(5,2) NULL,
  FlgBolloVirtuale TINYINT UNSIGNED NOT NULL DEFAULT 0,
  spedizione DECIMAL(12,2) NULL,
  spedizionedocumentata TINYINT(1) NULL,
  peso DECIMAL(12,2) NULL,
  colli INT NULL,
  idCliente INT NULL,
  idIndirizzoFatturazione INT NULL,
  idIndirizzoSpedizione INT NULL,
  idListino SMALLINT NULL,
  idVettore INT NULL,
  note VARCHAR(4000) NULL,
  idOrdineRelativo BIGINT NULL,
  IdNumDoc SMALLINT NULL,
  Protocollo VARCHAR(50) NULL,
  IdSpese SMALLINT NULL,
  ImportoSpese DECIMAL(12,2) NULL,
  IdIvaSpese INT NULL,
  ImportoDaSaldare DECIMAL(12,2) NULL,
  ImportoSaldato DECIMAL(12,2) NULL,
  IdPorto SMALLINT NULL,
  IdCauTras SMALLINT NULL,
  IdIncTras SMALLINT NULL,
  IdApsBeni SMALLINT NULL,
  IdSTFattura TINYINT UNSIGNED NULL,
  DataOraIniTrasp DATETIME NULL,
  pesoNetto DECIMAL(12,2) NULL,
  Annotazioni VARCHAR(1000) NULL,
  IdTipoDDT SMALLINT NULL,
  IdStatoOrdine TINYINT UNSIGNED NULL,
  FlgBraretiaRentCar TINYINT UNSIGNED NOT NULL DEFAULT 0,
  ContributiDes VARCHAR(100) NULL,
  ContributiVal DECIMAL(4,2) NULL,
  ContributiImporto DECIMAL(12,2) NULL,
  DatSendMail DATETIME NULL,
  EmailCliente VARCHAR(250) NULL,
  FlgRitAcconto TINYINT UNSIGNED NOT NULL DEFAULT 0,
  IdRitenuta TINYINT UNSIGNED NULL,
  Dovuto DECIMAL(14,2) NULL,
  ImponibileRitenuta DECIMAL(12,4) NULL,
  TotaleRitenuta DECIMAL(12,2) NULL,
  PrgContratto VARCHAR(50) NULL,
  IdIvaContributi INT NULL,
  ContributiTotale DECIMAL(12,2) NULL,
  IdValuta TINYINT UNSIGNED NOT NULL,
  OtherFields TEXT NULL,
  DataExportPCH4 VARCHAR(50) NULL,
  FlgDocEsenteIva TINYINT UNSIGNED NOT NULL DEFAULT 0,
  IdRegime TINYINT UNSIGNED NULL,
  PRIMARY KEY (idOrdine),
  KEY IX_Ordine_tipologia_data (tipologia, dataOrdine)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ProdottoOrdine (
  IdProdOrdine INT NOT NULL AUTO_INCREMENT,
  idOrdine BIGINT NOT NULL,
  idProdotto BIGINT NULL,
  nome VARCHAR(4000) NULL,
  riferimento VARCHAR(50) NULL,
  ean VARCHAR(50) NULL,
  qta DECIMAL(10,2) NULL,
  prezzo DECIMAL(12,4) NULL,
  sconto DECIMAL(5,2) NULL,
  raee DECIMAL(8,2) NULL,
  iva DECIMAL(4,2) NULL,
  detraibile DECIMAL(5,2) NULL,
  Imponibile DECIMAL(12,4) NULL,
  Lordo DECIMAL(12,4) NULL,
  SiglaMisura VARCHAR(10) NULL,
  IdIva INT NULL,
  IdDDT BIGINT NULL,
  IdFatturaDacconto BIGINT NULL,
  IdProdOrdineCollegato INT NULL,
  IdTipologiaRow SMALLINT NOT NULL DEFAULT 0,
  NumeroRiga SMALLINT NULL,
  lotto VARCHAR(50) NULL,
  scadenza DATETIME NULL,
  FlgRitAcconto TINYINT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (IdProdOrdine)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Dat_ProdottiImpegnati (
  IdProdOrdine INT NOT NULL,
  IdProdotto BIGINT NOT NULL,
  IdOrdine BIGINT NOT NULL,
  Qta DECIMAL(10,2) NULL,
  PRIMARY KEY (IdProdOrdine),
  KEY IX_Dat_ProdottiImpegnati_IdOrdine (IdOrdine)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Ass_DDT_Fatture (
  IdAss INT NOT NULL AUTO_INCREMENT,
  IdDDT BIGINT NOT NULL,
  IdFattura BIGINT NOT NULL,
  PRIMARY KEY (IdAss)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE FatturaAcquisto (
  idFatturaAcquisto BIGINT NOT NULL AUTO_INCREMENT,
  numero VARCHAR(50) NOT NULL,
  data DATE NULL,
  protocollo VARCHAR(30) NULL,
  imponibile DECIMAL(12,2) NULL,
  imposte DECIMAL(12,2) NULL,
  totale DECIMAL(14,2) NULL,
  idFornitore INT NULL,
  Progressivo INT NULL,
  Tipologia TINYINT UNSIGNED NOT NULL,
  IdIndirizzoSpedizione INT NULL,
  Note VARCHAR(4000) NULL,
  IdNumDoc SMALLINT NULL,
  ImportoDaSaldare DECIMAL(12,2) NULL,
  ImportoSaldato DECIMAL(12,2) NULL,
  IdFattRelativa BIGINT NULL,
  PRIMARY KEY (idFatturaAcquisto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ProdottoFatturaAcquisto (
  IdFAProdotto INT NOT NULL AUTO_INCREMENT,
  idFatturaAcquisto BIGINT NOT NULL,
  idProdotto BIGINT NULL,
  nome VARCHAR(4000) NULL,
  qta DECIMAL(10,2) NULL,
  prezzo DECIMAL(12,4) NULL,
  iva DECIMAL(4,2) NULL,
  IdContoSpese SMALLINT NULL,
  IdTipologiaRow SMALLINT NOT NULL DEFAULT 0,
  idTipoMovimento INT NULL,
  PRIMARY KEY (IdFAProdotto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Pagamento (
  idPagamento INT NOT NULL AUTO_INCREMENT,
  idOrdine BIGINT NULL,
  idFatturaAcquisto BIGINT NULL,
  idTipoPagamento INT NOT NULL,
  importo DECIMAL(14,4) NULL,
  data DATETIME NULL,
  saldato TINYINT UNSIGNED NOT NULL DEFAULT 0,
  note VARCHAR(512) NULL,
  FlgAcconto TINYINT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (idPagamento)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE MovimentoMagazzino (
  idMovimento INT NOT NULL AUTO_INCREMENT,
  idProdotto BIGINT NOT NULL,
  idTipoMovimento INT NOT NULL,
  data DATETIME NULL,
  qta DECIMAL(10,2) NULL,
  lotto VARCHAR(50) NULL,
  scadenza DATETIME NULL,
  causale VARCHAR(100) NULL,
  segno TINYINT(1) NOT NULL,
  idCliente INT NULL,
  idFornitore INT NULL,
  idFatturaAcquisto BIGINT NULL,
  idDocumentoVendita BIGINT NULL,
  prezzoAcquisto DECIMAL(12,2) NULL,
  prezzoVendita DECIMAL(12,2) NULL,
  IdProdOrdine INT NULL,
  IdFAProdotto INT NULL,
  PRIMARY KEY (idMovimento),
  KEY IX_MovimentoMagazzino_idProdotto (idProdotto),
  KEY IX_MovimentoMagazzino_idFatturaAcquisto (idFatturaAcquisto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Dat_Azioni (
  IdAzione INT NOT NULL AUTO_INCREMENT,
  NomeAzione VARCHAR(150) NOT NULL,
  IdTipoAzione TINYINT UNSIGNED NOT NULL,
  TestoAzione TEXT NOT NULL,
  OggettoAzione VARCHAR(250) NULL,
  DataAzione DATETIME NOT NULL,
  DataIns DATETIME NOT NULL,
  IdCliente INT NULL,
  IdFornitore INT NULL,
  Cellulare VARCHAR(50) NULL,
  Email VARCHAR(150) NULL,
  DataEvasione DATETIME NULL,
  DesEsitoAzione VARCHAR(250) NULL,
  DataPreCarico DATETIME NULL,
  IdAccountEmail SMALLINT NULL,
  PRIMARY KEY (IdAzione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Dat_AllegatiAzione (
  IdAllegato INT NOT NULL AUTO_INCREMENT,
  IdAzione INT NOT NULL,
  Percorso VARCHAR(500) NOT NULL,
  DataCaricamento DATETIME NULL,
  PRIMARY KEY (IdAllegato)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------------------------------------
-- Links. Each follows a relationship of the model, with its delete rule: CASCADE where the model
-- deletes the dependants with their parent, otherwise the parent can't be deleted while in use.
-- ---------------------------------------------------------------------------------------------

ALTER TABLE Provincia ADD CONSTRAINT FK_Provincia_Regione FOREIGN KEY (IDRegione) REFERENCES Regione (IDRegione);
ALTER TABLE Comune ADD CONSTRAINT FK_Comune_Provincia FOREIGN KEY (IDProvincia) REFERENCES Provincia (IDProvincia) ON DELETE CASCADE;
ALTER TABLE Categoria ADD CONSTRAINT FK_Categoria_Categoria FOREIGN KEY (genitore) REFERENCES Categoria (idCategoria);
ALTER TABLE Bas_Spese ADD CONSTRAINT FK_Bas_Spese_Iva FOREIGN KEY (IdIva) REFERENCES Iva (idIva);
ALTER TABLE Dat_LiquidazioneIVA ADD CONSTRAINT FK_Dat_LiquidazioneIVA_Partizione FOREIGN KEY (IdPartLiqIva) REFERENCES Bas_PartizioneLiquidazioneIVA (IdPartLiqIva);
ALTER TABLE Bas_LayoutStampa ADD CONSTRAINT FK_Bas_LayoutStampa_TipologiaDocumento FOREIGN KEY (IdTipoDoc) REFERENCES Bas_TipologiaDocumento (IdTipoDoc);
ALTER TABLE Bas_LayoutStampa ADD CONSTRAINT FK_Bas_LayoutStampa_SottoTipoFattura FOREIGN KEY (IdTipoFattura) REFERENCES Bas_SottoTipoFattura (IdSTFattura);
ALTER TABLE Dat_LayoutStampa ADD CONSTRAINT FK_Dat_LayoutStampa_Bas_LayoutStampa FOREIGN KEY (IdLayout) REFERENCES Bas_LayoutStampa (IdLayout) ON DELETE CASCADE;

ALTER TABLE Cliente ADD CONSTRAINT FK_Cliente_Bas_Listini FOREIGN KEY (idListino) REFERENCES Bas_Listini (IdListino);
ALTER TABLE Cliente ADD CONSTRAINT FK_Cliente_Bas_Nazioni FOREIGN KEY (IdNazione) REFERENCES Bas_Nazioni (IdNazione);
ALTER TABLE Cliente ADD CONSTRAINT FK_Cliente_Comune FOREIGN KEY (IdComuneNasc) REFERENCES Comune (IDComune);
ALTER TABLE IndirizzoCliente ADD CONSTRAINT FK_IndirizzoCliente_Cliente FOREIGN KEY (idCliente) REFERENCES Cliente (idCliente) ON DELETE CASCADE;
ALTER TABLE IndirizzoCliente ADD CONSTRAINT FK_IndirizzoCliente_Comune FOREIGN KEY (idComune) REFERENCES Comune (IDComune);
ALTER TABLE AllegatoCliente ADD CONSTRAINT FK_AllegatoCliente_Cliente FOREIGN KEY (idCliente) REFERENCES Cliente (idCliente) ON DELETE CASCADE;
ALTER TABLE Fornitore ADD CONSTRAINT FK_Fornitore_Bas_Nazioni FOREIGN KEY (IdNazione) REFERENCES Bas_Nazioni (IdNazione);
ALTER TABLE IndirizzoFornitore ADD CONSTRAINT FK_IndirizzoFornitore_Fornitore FOREIGN KEY (idFornitore) REFERENCES Fornitore (idFornitore) ON DELETE CASCADE;
ALTER TABLE IndirizzoFornitore ADD CONSTRAINT FK_IndirizzoFornitore_Comune FOREIGN KEY (idComune) REFERENCES Comune (IDComune);

ALTER TABLE Prodotto ADD CONSTRAINT FK_Prodotto_Categoria FOREIGN KEY (idCategoria) REFERENCES Categoria (idCategoria);
ALTER TABLE Prodotto ADD CONSTRAINT FK_Prodotto_Fornitore FOREIGN KEY (idFornitore) REFERENCES Fornitore (idFornitore);
ALTER TABLE Prodotto ADD CONSTRAINT FK_Prodotto_Iva FOREIGN KEY (idIva) REFERENCES Iva (idIva);
ALTER TABLE AllegatoProdotto ADD CONSTRAINT FK_AllegatoProdotto_Prodotto FOREIGN KEY (idProdotto) REFERENCES Prodotto (idProdotto) ON DELETE CASCADE;
ALTER TABLE Ass_ProdottoProdotti ADD CONSTRAINT FK_Ass_ProdottoProdotti_Padre FOREIGN KEY (Id_ProdottoPadre) REFERENCES Prodotto (idProdotto);
ALTER TABLE Ass_ProdottoProdotti ADD CONSTRAINT FK_Ass_ProdottoProdotti_Prodotto FOREIGN KEY (Id_Prodotto) REFERENCES Prodotto (idProdotto);
ALTER TABLE Bas_GruppiFatturazioneProdotti ADD CONSTRAINT FK_Bas_GruppiFatturazioneProdotti_Gruppo FOREIGN KEY (IdGruppoFat) REFERENCES Bas_GruppiFatturazione (IdGruppoFat) ON DELETE CASCADE;
ALTER TABLE Bas_GruppiFatturazioneProdotti ADD CONSTRAINT FK_Bas_GruppiFatturazioneProdotti_Prodotto FOREIGN KEY (idProdotto) REFERENCES Prodotto (idProdotto);

ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Cliente FOREIGN KEY (idCliente) REFERENCES Cliente (idCliente);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_IndirizzoFatturazione FOREIGN KEY (idIndirizzoFatturazione) REFERENCES IndirizzoCliente (idIndirizzoCliente);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_IndirizzoSpedizione FOREIGN KEY (idIndirizzoSpedizione) REFERENCES IndirizzoCliente (idIndirizzoCliente);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_Listini FOREIGN KEY (idListino) REFERENCES Bas_Listini (IdListino);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Vettore FOREIGN KEY (idVettore) REFERENCES Vettore (idVettore);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Ordine FOREIGN KEY (idOrdineRelativo) REFERENCES Ordine (idOrdine);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_NumerazioneDocumenti FOREIGN KEY (IdNumDoc) REFERENCES Bas_NumerazioneDocumenti (IdNumDoc);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_Spese FOREIGN KEY (IdSpese) REFERENCES Bas_Spese (IdSpese);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_IvaSpese FOREIGN KEY (IdIvaSpese) REFERENCES Iva (idIva);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_IvaContributi FOREIGN KEY (IdIvaContributi) REFERENCES Iva (idIva);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_PortoTrasporto FOREIGN KEY (IdPorto) REFERENCES Bas_PortoTrasporto (IdPorto);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_CausaliTrasporto FOREIGN KEY (IdCauTras) REFERENCES Bas_CausaliTrasporto (IdCauTras);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_IncaricatoTrasporto FOREIGN KEY (IdIncTras) REFERENCES Bas_IncaricatoTrasporto (IdIncTras);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_AspettoBeni FOREIGN KEY (IdApsBeni) REFERENCES Bas_AspettoBeni (IdApsBeni);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_SottoTipoFattura FOREIGN KEY (IdSTFattura) REFERENCES Bas_SottoTipoFattura (IdSTFattura);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_TipoDDT FOREIGN KEY (IdTipoDDT) REFERENCES Bas_TipoDDT (IdTipoddt);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_StatoOrdine FOREIGN KEY (IdStatoOrdine) REFERENCES Bas_StatoOrdine (IdStatoOrdine);
ALTER TABLE Ordine ADD CONSTRAINT FK_Ordine_Bas_Ritenute FOREIGN KEY (IdRitenuta) REFERENCES Bas_Ritenute (IdRitenuta);

ALTER TABLE ProdottoOrdine ADD CONSTRAINT FK_ProdottoOrdine_Ordine FOREIGN KEY (idOrdine) REFERENCES Ordine (idOrdine) ON DELETE CASCADE;
ALTER TABLE ProdottoOrdine ADD CONSTRAINT FK_ProdottoOrdine_DDT FOREIGN KEY (IdDDT) REFERENCES Ordine (idOrdine);
ALTER TABLE ProdottoOrdine ADD CONSTRAINT FK_ProdottoOrdine_FatturaAcconto FOREIGN KEY (IdFatturaDacconto) REFERENCES Ordine (idOrdine);
ALTER TABLE Dat_ProdottiImpegnati ADD CONSTRAINT FK_Dat_ProdottiImpegnati_ProdottoOrdine FOREIGN KEY (IdProdOrdine) REFERENCES ProdottoOrdine (IdProdOrdine) ON DELETE CASCADE;
-- No key on Ass_DDT_Fatture.IdDDT: a saved line with no source document writes IdDDT 0 (Fattura.SalvaModifiche.vb).
ALTER TABLE Ass_DDT_Fatture ADD CONSTRAINT FK_Ass_DDT_Fatture_Fattura FOREIGN KEY (IdFattura) REFERENCES Ordine (idOrdine) ON DELETE CASCADE;

ALTER TABLE FatturaAcquisto ADD CONSTRAINT FK_FatturaAcquisto_Fornitore FOREIGN KEY (idFornitore) REFERENCES Fornitore (idFornitore);
ALTER TABLE FatturaAcquisto ADD CONSTRAINT FK_FatturaAcquisto_Bas_NumerazioneDocumenti FOREIGN KEY (IdNumDoc) REFERENCES Bas_NumerazioneDocumenti (IdNumDoc);
ALTER TABLE FatturaAcquisto ADD CONSTRAINT FK_FatturaAcquisto_FatturaAcquisto FOREIGN KEY (IdFattRelativa) REFERENCES FatturaAcquisto (idFatturaAcquisto);
ALTER TABLE ProdottoFatturaAcquisto ADD CONSTRAINT FK_ProdottoFatturaAcquisto_FatturaAcquisto FOREIGN KEY (idFatturaAcquisto) REFERENCES FatturaAcquisto (idFatturaAcquisto) ON DELETE CASCADE;
ALTER TABLE ProdottoFatturaAcquisto ADD CONSTRAINT FK_ProdottoFatturaAcquisto_Bas_ContoSpese FOREIGN KEY (IdContoSpese) REFERENCES Bas_ContoSpese (IdContoSpese);

ALTER TABLE Pagamento ADD CONSTRAINT FK_Pagamento_Ordine FOREIGN KEY (idOrdine) REFERENCES Ordine (idOrdine) ON DELETE CASCADE;
ALTER TABLE Pagamento ADD CONSTRAINT FK_Pagamento_FatturaAcquisto FOREIGN KEY (idFatturaAcquisto) REFERENCES FatturaAcquisto (idFatturaAcquisto) ON DELETE CASCADE;
ALTER TABLE Pagamento ADD CONSTRAINT FK_Pagamento_TipoPagamento FOREIGN KEY (idTipoPagamento) REFERENCES TipoPagamento (idTipoPagamento);

ALTER TABLE MovimentoMagazzino ADD CONSTRAINT FK_MovimentoMagazzino_TipoMovimento FOREIGN KEY (idTipoMovimento) REFERENCES TipoMovimento (idTipoMovimento);
ALTER TABLE MovimentoMagazzino ADD CONSTRAINT FK_MovimentoMagazzino_Cliente FOREIGN KEY (idCliente) REFERENCES Cliente (idCliente);
ALTER TABLE MovimentoMagazzino ADD CONSTRAINT FK_MovimentoMagazzino_Ordine FOREIGN KEY (idDocumentoVendita) REFERENCES Ordine (idOrdine);
ALTER TABLE MovimentoMagazzino ADD CONSTRAINT FK_MovimentoMagazzino_ProdottoOrdine FOREIGN KEY (IdProdOrdine) REFERENCES ProdottoOrdine (IdProdOrdine) ON DELETE CASCADE;
ALTER TABLE MovimentoMagazzino ADD CONSTRAINT FK_MovimentoMagazzino_ProdottoFatturaAcquisto FOREIGN KEY (IdFAProdotto) REFERENCES ProdottoFatturaAcquisto (IdFAProdotto) ON DELETE CASCADE;

ALTER TABLE Dat_Azioni ADD CONSTRAINT FK_Dat_Azioni_Bas_TipoAzioni FOREIGN KEY (IdTipoAzione) REFERENCES Bas_TipoAzioni (IdTipoAzione);
ALTER TABLE Dat_Azioni ADD CONSTRAINT FK_Dat_Azioni_Bas_AccountEmail FOREIGN KEY (IdAccountEmail) REFERENCES Bas_AccountEmail (IdAccount);
ALTER TABLE Dat_Azioni ADD CONSTRAINT FK_Dat_Azioni_Cliente FOREIGN KEY (IdCliente) REFERENCES Cliente (idCliente);
ALTER TABLE Dat_Azioni ADD CONSTRAINT FK_Dat_Azioni_Fornitore FOREIGN KEY (IdFornitore) REFERENCES Fornitore (idFornitore);
ALTER TABLE Dat_AllegatiAzione ADD CONSTRAINT FK_Dat_AllegatiAzione_Dat_Azioni FOREIGN KEY (IdAzione) REFERENCES Dat_Azioni (IdAzione) ON DELETE CASCADE;

-- ---------------------------------------------------------------------------------------------
-- Base rows
-- ---------------------------------------------------------------------------------------------

-- Document types: the codes of ClsEnum.EnumTipologieDocumenti and PrivateModels.Enum.TipologiaDocumenti.
INSERT INTO Bas_TipologiaDocumento (IdTipoDoc, DesTipoDoc) VALUES
(1, 'Fattura'),
(2, 'Nota di credito'),
(3, 'Preventivo'),
(4, 'Fattura di acquisto'),
(5, 'Reso a fornitore'),
(6, 'Documento di trasporto'),
(7, 'Ordine cliente'),
(10, 'Ricevuta fiscale');

-- Invoice sub-types (ClsEnum.IdSottotipo).
INSERT INTO Bas_SottoTipoFattura (IdSTFattura, DesSTFattura) VALUES
(1, 'Immediata'),
(2, 'Accompagnatoria'),
(3, 'Differita'),
(4, 'Acconto');

-- Order states (PrivateModels.Enum.StatoOrdine, from 2).
INSERT INTO Bas_StatoOrdine (IdStatoOrdine, DesStatoOrdine) VALUES
(2, 'Confermato'),
(3, 'Parzialmente concluso'),
(4, 'Concluso'),
(5, 'Annullato');

-- Action types (PrivateModels.Enum.TipoAzione).
INSERT INTO Bas_TipoAzioni (IdTipoAzione, DesTipoAzione) VALUES
(1, 'Promemoria'),
(2, 'Email'),
(3, 'SMS');

-- Product types; 3 and 4 are Utility.idTipologiaProdottoAutovettura and idTipologiaProdottoImpresa,
-- whose visibility AziendaStep3 sets by the activity.
INSERT INTO Bas_TipologiaProdotti (IdTipoProd, DesTipoProd, FlgVisibile, FlgMovMagazzino, FlgFCI) VALUES
(1, 'Prodotto', 1, 1, 0),
(2, 'Servizio', 1, 0, 0),
(3, 'Autovettura', 1, 0, 0),
(4, 'Impresa', 0, 0, 0);

INSERT INTO Bas_Valute (IdValuta, Descrizione, Simbolo, FlgRiferimento, Tasso, FlgPredefinito) VALUES
(1, 'Euro', '€', 1, 1.00, 1);

-- Italy is IdNazione 1 (FrmClienti asks a town from the list for nation 1).
INSERT INTO Bas_Nazioni (IdNazione, SiglaNazione, DesNazione) VALUES
(1, 'IT', 'Italia'),
(2, 'AT', 'Austria'),
(3, 'BE', 'Belgio'),
(4, 'BG', 'Bulgaria'),
(5, 'CY', 'Cipro'),
(6, 'HR', 'Croazia'),
(7, 'DK', 'Danimarca'),
(8, 'EE', 'Estonia'),
(9, 'FI', 'Finlandia'),
(10, 'FR', 'Francia'),
(11, 'DE', 'Germania'),
(12, 'GR', 'Grecia'),
(13, 'IE', 'Irlanda'),
(14, 'LV', 'Lettonia'),
(15, 'LT', 'Lituania'),
(16, 'LU', 'Lussemburgo'),
(17, 'MT', 'Malta'),
(18, 'NL', 'Paesi Bassi'),
(19, 'PL', 'Polonia'),
(20, 'PT', 'Portogallo'),
(21, 'CZ', 'Repubblica Ceca'),
(22, 'RO', 'Romania'),
(23, 'SK', 'Slovacchia'),
(24, 'SI', 'Slovenia'),
(25, 'ES', 'Spagna'),
(26, 'SE', 'Svezia'),
(27, 'HU', 'Ungheria'),
(28, 'SM', 'San Marino'),
(29, 'VA', 'Città del Vaticano'),
(30, 'CH', 'Svizzera'),
(31, 'GB', 'Regno Unito'),
(32, 'US', 'Stati Uniti');

-- The 20 Italian regions and their provinces (nation 1), for FrmComuni's province list.
INSERT INTO Regione (IDRegione, Nome, IDNazione, Attivo) VALUES
(1, 'Abruzzo', 1, 1),
(2, 'Basilicata', 1, 1),
(3, 'Calabria', 1, 1),
(4, 'Campania', 1, 1),
(5, 'Emilia-Romagna', 1, 1),
(6, 'Friuli-Venezia Giulia', 1, 1),
(7, 'Lazio', 1, 1),
(8, 'Liguria', 1, 1),
(9, 'Lombardia', 1, 1),
(10, 'Marche', 1, 1),
(11, 'Molise', 1, 1),
(12, 'Piemonte', 1, 1),
(13, 'Puglia', 1, 1),
(14, 'Sardegna', 1, 1),
(15, 'Sicilia', 1, 1),
(16, 'Toscana', 1, 1),
(17, 'Trentino-Alto Adige', 1, 1),
(18, 'Umbria', 1, 1),
(19, 'Valle d''Aosta', 1, 1),
(20, 'Veneto', 1, 1);
INSERT INTO Provincia (Nome, Sigla, IDRegione, IDNazione, Attivo) VALUES
('Chieti', 'CH', 1, 1, 1), ('L''Aquila', 'AQ', 1, 1, 1), ('Pescara', 'PE', 1, 1, 1), ('Teramo', 'TE', 1, 1, 1),
('Matera', 'MT', 2, 1, 1), ('Potenza', 'PZ', 2, 1, 1),
('Catanzaro', 'CZ', 3, 1, 1), ('Cosenza', 'CS', 3, 1, 1), ('Crotone', 'KR', 3, 1, 1), ('Reggio Calabria', 'RC', 3, 1, 1), ('Vibo Valentia', 'VV', 3, 1, 1),
('Avellino', 'AV', 4, 1, 1), ('Benevento', 'BN', 4, 1, 1), ('Caserta', 'CE', 4, 1, 1), ('Napoli', 'NA', 4, 1, 1), ('Salerno', 'SA', 4, 1, 1),
('Bologna', 'BO', 5, 1, 1), ('Ferrara', 'FE', 5, 1, 1), ('Forlì-Cesena', 'FC', 5, 1, 1), ('Modena', 'MO', 5, 1, 1), ('Parma', 'PR', 5, 1, 1), ('Piacenza', 'PC', 5, 1, 1), ('Ravenna', 'RA', 5, 1, 1), ('Reggio Emilia', 'RE', 5, 1, 1), ('Rimini', 'RN', 5, 1, 1),
('Gorizia', 'GO', 6, 1, 1), ('Pordenone', 'PN', 6, 1, 1), ('Trieste', 'TS', 6, 1, 1), ('Udine', 'UD', 6, 1, 1),
('Frosinone', 'FR', 7, 1, 1), ('Latina', 'LT', 7, 1, 1), ('Rieti', 'RI', 7, 1, 1), ('Roma', 'RM', 7, 1, 1), ('Viterbo', 'VT', 7, 1, 1),
('Genova', 'GE', 8, 1, 1), ('Imperia', 'IM', 8, 1, 1), ('La Spezia', 'SP', 8, 1, 1), ('Savona', 'SV', 8, 1, 1),
('Bergamo', 'BG', 9, 1, 1), ('Brescia', 'BS', 9, 1, 1), ('Como', 'CO', 9, 1, 1), ('Cremona', 'CR', 9, 1, 1), ('Lecco', 'LC', 9, 1, 1), ('Lodi', 'LO', 9, 1, 1), ('Mantova', 'MN', 9, 1, 1), ('Milano', 'MI', 9, 1, 1), ('Monza e della Brianza', 'MB', 9, 1, 1), ('Pavia', 'PV', 9, 1, 1), ('Sondrio', 'SO', 9, 1, 1), ('Varese', 'VA', 9, 1, 1),
('Ancona', 'AN', 10, 1, 1), ('Ascoli Piceno', 'AP', 10, 1, 1), ('Fermo', 'FM', 10, 1, 1), ('Macerata', 'MC', 10, 1, 1), ('Pesaro e Urbino', 'PU', 10, 1, 1),
('Campobasso', 'CB', 11, 1, 1), ('Isernia', 'IS', 11, 1, 1),
('Alessandria', 'AL', 12, 1, 1), ('Asti', 'AT', 12, 1, 1), ('Biella', 'BI', 12, 1, 1), ('Cuneo', 'CN', 12, 1, 1), ('Novara', 'NO', 12, 1, 1), ('Torino', 'TO', 12, 1, 1), ('Verbano-Cusio-Ossola', 'VB', 12, 1, 1), ('Vercelli', 'VC', 12, 1, 1),
('Bari', 'BA', 13, 1, 1), ('Barletta-Andria-Trani', 'BT', 13, 1, 1), ('Brindisi', 'BR', 13, 1, 1), ('Foggia', 'FG', 13, 1, 1), ('Lecce', 'LE', 13, 1, 1), ('Taranto', 'TA', 13, 1, 1),
('Cagliari', 'CA', 14, 1, 1), ('Nuoro', 'NU', 14, 1, 1), ('Oristano', 'OR', 14, 1, 1), ('Sassari', 'SS', 14, 1, 1), ('Sud Sardegna', 'SU', 14, 1, 1),
('Agrigento', 'AG', 15, 1, 1), ('Caltanissetta', 'CL', 15, 1, 1), ('Catania', 'CT', 15, 1, 1), ('Enna', 'EN', 15, 1, 1), ('Messina', 'ME', 15, 1, 1), ('Palermo', 'PA', 15, 1, 1), ('Ragusa', 'RG', 15, 1, 1), ('Siracusa', 'SR', 15, 1, 1), ('Trapani', 'TP', 15, 1, 1),
('Arezzo', 'AR', 16, 1, 1), ('Firenze', 'FI', 16, 1, 1), ('Grosseto', 'GR', 16, 1, 1), ('Livorno', 'LI', 16, 1, 1), ('Lucca', 'LU', 16, 1, 1), ('Massa-Carrara', 'MS', 16, 1, 1), ('Pisa', 'PI', 16, 1, 1), ('Pistoia', 'PT', 16, 1, 1), ('Prato', 'PO', 16, 1, 1), ('Siena', 'SI', 16, 1, 1),
('Bolzano', 'BZ', 17, 1, 1), ('Trento', 'TN', 17, 1, 1),
('Perugia', 'PG', 18, 1, 1), ('Terni', 'TR', 18, 1, 1),
('Aosta', 'AO', 19, 1, 1),
('Belluno', 'BL', 20, 1, 1), ('Padova', 'PD', 20, 1, 1), ('Rovigo', 'RO', 20, 1, 1), ('Treviso', 'TV', 20, 1, 1), ('Venezia', 'VE', 20, 1, 1), ('Verona', 'VR', 20, 1, 1), ('Vicenza', 'VI', 20, 1, 1);

-- VAT rates; the zero rates carry the e-invoice Natura code.
INSERT INTO Iva (idIva, nome, descrizione, tasso, detraibile, predefinito, Natura, RiferimentoNormativo) VALUES
(1, '22%', 'Iva 22%', 22.00, 100.00, 1, NULL, NULL),
(2, '10%', 'Iva 10%', 10.00, 100.00, 0, NULL, NULL),
(3, '5%', 'Iva 5%', 5.00, 100.00, 0, NULL, NULL),
(4, '4%', 'Iva 4%', 4.00, 100.00, 0, NULL, NULL),
(5, 'Esente art. 10', 'Operazione esente', 0.00, 100.00, 0, 'N4', 'Esente art. 10 DPR 633/72'),
(6, 'Non imp. art. 8', 'Operazione non imponibile (esportazione)', 0.00, 100.00, 0, 'N3.1', 'Non imponibile art. 8 DPR 633/72'),
(7, 'Escluso art. 15', 'Operazione esclusa', 0.00, 100.00, 0, 'N1', 'Escluso art. 15 DPR 633/72'),
(8, 'Non soggetto', 'Operazione non soggetta (regime forfettario)', 0.00, 100.00, 0, 'N2.2', 'Art. 1 c. 54-89 L. 190/2014');

INSERT INTO TipoPagamento (idTipoPagamento, nome, descrizione, predefinito) VALUES
(1, 'Contanti', NULL, 1),
(2, 'Bonifico', NULL, 0),
(3, 'Assegno', NULL, 0),
(4, 'Ri.Ba.', NULL, 0),
(5, 'Carta di credito', NULL, 0);

-- Stock movement reasons: segno 1 loads stock, 0 unloads it; the predefinito of each sign is the
-- default the documents propose.
INSERT INTO TipoMovimento (idTipoMovimento, codice, causale, segno, predefinito) VALUES
(1, 'CAR', 'Carico', 1, 1),
(2, 'SCA', 'Scarico', 0, 1),
(3, 'RESC', 'Reso da cliente', 1, 0),
(4, 'RESF', 'Reso a fornitore', 0, 0);

INSERT INTO Misura (IdMisura, sigla) VALUES
(1, 'pz'),
(2, 'kg'),
(3, 'g'),
(4, 'l'),
(5, 'm'),
(6, 'mq'),
(7, 'h'),
(8, 'conf');

-- One numbering per document type (NameNumDoc follows the number in the protocol, e.g. 12/FT).
INSERT INTO Bas_NumerazioneDocumenti (IdNumDoc, NameNumDoc, IdTipoDoc, FlgAttivo) VALUES
(1, '/FT', 1, 1),
(2, '/NC', 2, 1),
(3, '/PR', 3, 1),
(4, '/FA', 4, 1),
(5, '/RF', 5, 1),
(6, '/DDT', 6, 1),
(7, '/OC', 7, 1),
(8, '/RI', 10, 1);

-- VAT settlement periods: months 1-12, then the quarters. IniPeriodo/FinePeriodo are month
-- numbers (first day of the first month to last day of the last month of the year chosen).
INSERT INTO Bas_PartizioneLiquidazioneIVA (IdPartLiqIva, DesPartLiqIva, IniPeriodo, FinePeriodo, FlgAttivo) VALUES
(1, 'Gennaio', '1', '1', 1),
(2, 'Febbraio', '2', '2', 1),
(3, 'Marzo', '3', '3', 1),
(4, 'Aprile', '4', '4', 1),
(5, 'Maggio', '5', '5', 1),
(6, 'Giugno', '6', '6', 1),
(7, 'Luglio', '7', '7', 1),
(8, 'Agosto', '8', '8', 1),
(9, 'Settembre', '9', '9', 1),
(10, 'Ottobre', '10', '10', 1),
(11, 'Novembre', '11', '11', 1),
(12, 'Dicembre', '12', '12', 1),
(13, '1° Trimestre', '1', '3', 1),
(14, '2° Trimestre', '4', '6', 1),
(15, '3° Trimestre', '7', '9', 1),
(16, '4° Trimestre', '10', '12', 1);

-- Tax regimes whose text is printed on a document (Opzioni: ABIREGCONMIN names the one in use).
INSERT INTO Bas_Regimi (IdRegime, EtichettaRegime, TestoStampa, FlgDefault) VALUES
(1, 'RF02 Contribuenti minimi', 'Regime contribuenti minimi previsto art. 1 comma 96 e seguenti, della legge 24/12/2007 e succ. modifiche. Si richiede la non applicazione della ritenuta alla fonte a titolo di acconto come previsto dal Provvedimento dell''Agenzia delle Entrate 22/12/2011 prot.185820.', 0),
(2, 'RF19 Regime forfettario', 'Operazione effettuata ai sensi dell''art. 1, commi da 54 a 89, della Legge n. 190/2014 (regime forfettario). Operazione senza applicazione dell''IVA. Si richiede la non applicazione della ritenuta alla fonte a titolo d''acconto ai sensi dell''art. 1, comma 67, L. 190/2014.', 1);

INSERT INTO Bas_Ritenute (IdRitenuta, Tasso, Descrizione) VALUES
(1, 20.00, 'Ritenuta d''acconto 20%'),
(2, 4.00, 'Ritenuta d''acconto 4% (condominio)');

-- Mail accounts: 1 documents to customers, 2 actions, 7 PEC for the e-invoice (FrmAccount).
INSERT INTO Bas_AccountEmail (IdAccount, DesAccount, Server, Email, Utente, Pwd, Oggetto, Testo, FlgAbilitaInvio, FlgAbilitaSSL, FlgRiceviCopia) VALUES
(1, 'Email documenti', NULL, NULL, NULL, NULL, NULL, NULL, 0, 0, 0),
(2, 'Email azioni', NULL, NULL, NULL, NULL, NULL, NULL, 0, 0, 0),
(7, 'PEC fatturazione elettronica', NULL, NULL, NULL, NULL, NULL, NULL, 0, 1, 0);

-- FrmAccount reads this flag as text when it opens (a missing row fails there).
INSERT INTO Impostazioni (chiave, valore) VALUES ('SMTPAbilitaPecFE', 'False');
-- FrmAccount shows the stored body of account 1 only when the key of its editor is present.
INSERT INTO Impostazioni (chiave, valore) VALUES ('SMTPMsg', '');
-- Main opens the company wizard while the company name is 'False' (first start).
INSERT INTO Impostazioni (chiave, valore) VALUES ('denominazione', 'False');
-- The sales document reads these Opzioni flags as Boolean when it opens (a missing row fails there).
INSERT INTO Impostazioni (chiave, valore) VALUES ('ABIREGCONMIN', '0'), ('REGCONMIN', 'False'), ('VISTIPODDT', 'False');

-- Transport data offered by the delivery note and the accompanying invoice.
INSERT INTO Bas_CausaliTrasporto (IdCauTras, DesCauTras, Predefinito) VALUES
(1, 'Vendita', 1),
(2, 'Reso', 0),
(3, 'Conto visione', 0),
(4, 'Riparazione', 0);

INSERT INTO Bas_IncaricatoTrasporto (IdIncTras, DesIncTras, Predefinito) VALUES
(1, 'Mittente', 1),
(2, 'Destinatario', 0),
(3, 'Vettore', 0);

INSERT INTO Bas_PortoTrasporto (IdPorto, DesPorto, Predefinito) VALUES
(1, 'Franco', 1),
(2, 'Assegnato', 0);

INSERT INTO Bas_AspettoBeni (IdApsBeni, DesAspBeni, Predefinito) VALUES
(1, 'Scatola', 0),
(2, 'Pacco', 0),
(3, 'Bancale', 0),
(4, 'Sfuso', 0);

-- Print layouts, the default one of each printed document type (A4, positions from the top left
-- corner). IdModulo is the item StampaDocumentiDaLayout draws: 1 logo, 2 company, 3 customer,
-- 4 shipping address, 5 document type, 6 notes, 7 number, 8 date, 9 page, 10 tax code, 11 VAT
-- number, 12 lines table (13 its columns, 14 heading row, 15 line rows), 16-18 and 39 the VAT
-- summary, 19 taxable total, 20 tax total, 21 expenses, 22 document total, 23 payments,
-- 24 regime text, 25-37 transport data, 38 contributions, 41 withholding tax.
INSERT INTO Bas_LayoutStampa (IdLayout, Nome, Note, flgPredefinito, IdTipoDoc, IdTipoFattura) VALUES
(1, 'Fattura standard', NULL, 1, 1, NULL),
(2, 'Fattura accompagnatoria', NULL, 1, 1, 2),
(3, 'Nota di credito', NULL, 1, 2, NULL),
(4, 'Preventivo', NULL, 1, 3, NULL),
(5, 'Reso a fornitore', NULL, 1, 5, NULL),
(6, 'Documento di trasporto', NULL, 1, 6, NULL),
(7, 'Ordine cliente', NULL, 1, 7, NULL),
(8, 'Ricevuta fiscale', NULL, 1, 10, NULL);

INSERT INTO Dat_LayoutStampa (IdLayout, IdModulo, Etichetta, PosX, PosY, Width, Height, LabelFontName, LabelFontSize, LabelFontStyle, TextAlign, ElementFontName, ElementFontSize, ElementFontStyle, ElementTextAlign, Borders, GrigliaTabella, ColumnItem, ColonnaDBProdotti, TipoEtichetta, CustomOption) VALUES
(1, 1, NULL, '10mm', '10mm', '45mm', '25', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
(1, 2, NULL, '60mm', '10mm', '80mm', '35mm', 'Arial', '5mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL),
(1, 5, 'Documento', '145mm', '10mm', '55mm', '13mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '4mm', 'Bold', 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 7, 'Numero', '145mm', '24mm', '27mm', '11mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 8, 'Data', '173mm', '24mm', '27mm', '11mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 9, 'Pagina', '145mm', '36mm', '55mm', '10mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 4, 'Destinazione', '10mm', '50mm', '90mm', '35mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 3, 'Spett.le', '110mm', '50mm', '90mm', '35mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 11, 'P. Iva', '110mm', '87mm', '44mm', '10mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 10, 'Codice fiscale', '156mm', '87mm', '44mm', '10mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 12, NULL, '10mm', '100mm', '190mm', '115mm', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 14, NULL, '0mm', '0mm', '0mm', '6mm', 'Arial', '3mm', 'Bold', 'Center', 'Arial', '3mm', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
(1, 15, NULL, '0mm', '0mm', '0mm', '5mm', NULL, NULL, NULL, NULL, 'Arial', '3mm', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
(1, 13, 'Codice', '0mm', '0mm', '22mm', NULL, NULL, NULL, NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL, 1, 'riferimento', 'stringa', NULL),
(1, 13, 'Descrizione', '0mm', '0mm', '78mm', NULL, NULL, NULL, NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL, 2, 'nome', 'stringa', NULL),
(1, 13, 'U.M.', '0mm', '0mm', '10mm', NULL, NULL, NULL, NULL, 'Center', NULL, NULL, NULL, NULL, NULL, NULL, 3, 'SiglaMisura', 'stringa', NULL),
(1, 13, 'Q.tà', '0mm', '0mm', '14mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 4, 'qta', 'decimal', NULL),
(1, 13, 'Prezzo', '0mm', '0mm', '22mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 5, 'prezzo', 'euro2', NULL),
(1, 13, 'Sc.', '0mm', '0mm', '10mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 6, 'sconto', 'decimal', NULL),
(1, 13, 'Importo', '0mm', '0mm', '24mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 7, 'Imponibile', 'euro2', NULL),
(1, 13, 'Iva', '0mm', '0mm', '10mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 8, 'iva', 'decimal', NULL),
(1, 16, '% Iva', '10mm', '220mm', '15mm', '25mm', 'Arial', '3mm', 'Bold', 'Center', 'Arial', '3mm', NULL, 'Center', 'Top,Bottom,Left,Right', 1, NULL, NULL, NULL, NULL),
(1, 17, 'Imponibile', '25mm', '220mm', '28mm', '25mm', 'Arial', '3mm', 'Bold', 'Center', 'Arial', '3mm', NULL, 'Right', 'Top,Bottom,Left,Right', 1, NULL, NULL, 'euro2', NULL),
(1, 18, 'Imposta', '53mm', '220mm', '25mm', '25mm', 'Arial', '3mm', 'Bold', 'Center', 'Arial', '3mm', NULL, 'Right', 'Top,Bottom,Left,Right', 1, NULL, NULL, 'euro2', NULL),
(1, 39, 'Dettagli fiscali', '78mm', '220mm', '27mm', '25mm', 'Arial', '3mm', 'Bold', 'Center', 'Arial', '2mm', NULL, 'Left', 'Top,Bottom,Left,Right', 1, NULL, NULL, NULL, NULL),
(1, 19, 'Totale imponibile', '110mm', '220mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 20, 'Totale imposta', '155mm', '220mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 21, 'Spese', '110mm', '233mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 38, 'Contributi', '155mm', '233mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 22, NULL, '110mm', '246mm', '90mm', '14mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '5mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 41, 'Ritenuta d''acconto', '110mm', '261mm', '90mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', 'Bold', 'Right', 'Top,Bottom,Left,Right', NULL, NULL, NULL, 'euro2', NULL),
(1, 23, 'Pagamenti', '10mm', '247mm', '95mm', '20mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 6, 'Note:', '10mm', '268mm', '95mm', '19mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(1, 24, NULL, '110mm', '274mm', '90mm', '13mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '2mm', NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL);

-- The other priced documents print as the standard invoice.
INSERT INTO Dat_LayoutStampa (IdLayout, IdModulo, Etichetta, PosX, PosY, Width, Height, LabelFontName, LabelFontSize, LabelFontStyle, TextAlign, ElementFontName, ElementFontSize, ElementFontStyle, ElementTextAlign, Borders, GrigliaTabella, ColumnItem, ColonnaDBProdotti, TipoEtichetta, CustomOption)
SELECT L.IdLayout, D.IdModulo, D.Etichetta, D.PosX, D.PosY, D.Width, D.Height, D.LabelFontName, D.LabelFontSize, D.LabelFontStyle, D.TextAlign, D.ElementFontName, D.ElementFontSize, D.ElementFontStyle, D.ElementTextAlign, D.Borders, D.GrigliaTabella, D.ColumnItem, D.ColonnaDBProdotti, D.TipoEtichetta, D.CustomOption
FROM Dat_LayoutStampa D CROSS JOIN Bas_LayoutStampa L
WHERE D.IdLayout = 1 AND L.IdLayout IN (2, 3, 4, 5, 7, 8)
ORDER BY L.IdLayout, D.IdLayoutStampa;

-- The delivery note: the header of the invoice, lines without prices, transport data below.
INSERT INTO Dat_LayoutStampa (IdLayout, IdModulo, Etichetta, PosX, PosY, Width, Height, LabelFontName, LabelFontSize, LabelFontStyle, TextAlign, ElementFontName, ElementFontSize, ElementFontStyle, ElementTextAlign, Borders, GrigliaTabella, ColumnItem, ColonnaDBProdotti, TipoEtichetta, CustomOption)
SELECT 6, D.IdModulo, D.Etichetta, D.PosX, D.PosY, D.Width, D.Height, D.LabelFontName, D.LabelFontSize, D.LabelFontStyle, D.TextAlign, D.ElementFontName, D.ElementFontSize, D.ElementFontStyle, D.ElementTextAlign, D.Borders, D.GrigliaTabella, D.ColumnItem, D.ColonnaDBProdotti, D.TipoEtichetta, D.CustomOption
FROM Dat_LayoutStampa D
WHERE D.IdLayout = 1 AND D.IdModulo IN (1, 2, 3, 4, 5, 7, 8, 9, 10, 11, 12, 14, 15)
ORDER BY D.IdLayoutStampa;

INSERT INTO Dat_LayoutStampa (IdLayout, IdModulo, Etichetta, PosX, PosY, Width, Height, LabelFontName, LabelFontSize, LabelFontStyle, TextAlign, ElementFontName, ElementFontSize, ElementFontStyle, ElementTextAlign, Borders, GrigliaTabella, ColumnItem, ColonnaDBProdotti, TipoEtichetta, CustomOption) VALUES
(6, 13, 'Codice', '0mm', '0mm', '30mm', NULL, NULL, NULL, NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL, 1, 'riferimento', 'stringa', NULL),
(6, 13, 'Descrizione', '0mm', '0mm', '120mm', NULL, NULL, NULL, NULL, 'Left', NULL, NULL, NULL, NULL, NULL, NULL, 2, 'nome', 'stringa', NULL),
(6, 13, 'U.M.', '0mm', '0mm', '15mm', NULL, NULL, NULL, NULL, 'Center', NULL, NULL, NULL, NULL, NULL, NULL, 3, 'SiglaMisura', 'stringa', NULL),
(6, 13, 'Q.tà', '0mm', '0mm', '25mm', NULL, NULL, NULL, NULL, 'Right', NULL, NULL, NULL, NULL, NULL, NULL, 4, 'qta', 'decimal', NULL),
(6, 25, 'Causale del trasporto', '10mm', '220mm', '60mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 26, 'Aspetto dei beni', '70mm', '220mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 28, 'Porto', '115mm', '220mm', '40mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 30, 'Colli', '155mm', '220mm', '20mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 31, 'Peso lordo', '175mm', '220mm', '25mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 27, 'Trasporto a cura del', '10mm', '233mm', '60mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 29, 'Inizio trasporto', '70mm', '233mm', '45mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 33, 'Vettore', '115mm', '233mm', '60mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 32, 'Peso netto', '175mm', '233mm', '25mm', '12mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 37, 'Annotazioni', '10mm', '246mm', '95mm', '16mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 6, 'Note:', '105mm', '246mm', '95mm', '16mm', 'Arial', '3mm', 'Bold', 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 34, 'Firma vettore', '10mm', '264mm', '60mm', '20mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 35, 'Firma conducente', '70mm', '264mm', '65mm', '20mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(6, 36, 'Firma destinatario', '135mm', '264mm', '65mm', '20mm', 'Arial', '3mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL);

-- The accompanying invoice: a shorter lines table and the transport data under it.
UPDATE Dat_LayoutStampa SET Height = '80mm' WHERE IdLayout = 2 AND IdModulo = 12;

INSERT INTO Dat_LayoutStampa (IdLayout, IdModulo, Etichetta, PosX, PosY, Width, Height, LabelFontName, LabelFontSize, LabelFontStyle, TextAlign, ElementFontName, ElementFontSize, ElementFontStyle, ElementTextAlign, Borders, GrigliaTabella, ColumnItem, ColonnaDBProdotti, TipoEtichetta, CustomOption) VALUES
(2, 25, 'Causale del trasporto', '10mm', '183mm', '50mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 26, 'Aspetto dei beni', '60mm', '183mm', '40mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 28, 'Porto', '100mm', '183mm', '30mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 30, 'Colli', '130mm', '183mm', '20mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 31, 'Peso lordo', '150mm', '183mm', '25mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 32, 'Peso netto', '175mm', '183mm', '25mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 27, 'Trasporto a cura del', '10mm', '194mm', '50mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 29, 'Inizio trasporto', '60mm', '194mm', '40mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 33, 'Vettore', '100mm', '194mm', '100mm', '10mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 34, 'Firma vettore', '10mm', '205mm', '60mm', '13mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 35, 'Firma conducente', '70mm', '205mm', '65mm', '13mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL),
(2, 36, 'Firma destinatario', '135mm', '205mm', '65mm', '13mm', 'Arial', '2mm', NULL, 'Left', 'Arial', '3mm', NULL, 'Left', 'Top,Bottom,Left,Right', NULL, NULL, NULL, NULL, NULL);

-- ---------------------------------------------------------------------------------------------
-- Functions
-- ---------------------------------------------------------------------------------------------

DELIMITER $$

-- MySQL's EF provider sends DbFunctions.TruncateTime(d) as TruncateTime(d): the date at midnight.
DROP FUNCTION IF EXISTS TruncateTime $$
CREATE FUNCTION TruncateTime(d DATETIME) RETURNS DATETIME
DETERMINISTIC
BEGIN
    RETURN CAST(DATE(d) AS DATETIME);
END $$

DELIMITER ;

-- Stored procedures and functions of the company database, written from what their callers pass
-- and read. The connection uses CheckParameters=false, so every procedure declares its
-- parameters in the order its callers add them. Paging procedures take @OrderBY and @CercaPer
-- (and @varchar where a caller builds a condition) as SQL fragments from the program.
-- Text literals in routines take the character set of the session that creates them, and the
-- connector cannot read utf8mb3 results.
SET NAMES utf8mb4;

-- State of each e-invoice file (FE_* procedures): 0/1 made and not sent, 2 sent by PEC,
-- 3 sent through the partner, 4 checked by the partner.
CREATE TABLE IF NOT EXISTS FE_StatoFatture (
    IdFattura BIGINT NOT NULL PRIMARY KEY,
    FileName VARCHAR(255) NULL,
    FEStatus VARCHAR(4000) NULL,
    IdStatus TINYINT UNSIGNED NOT NULL DEFAULT 0,
    ExternalId VARCHAR(255) NULL,
    BookedFileName VARCHAR(255) NULL,
    DataCreazione DATETIME NULL,
    DataInvio DATETIME NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers shared by the procedures below
-- ---------------------------------------------------------------------------------------------

-- Runs "SELECT <p_select> <p_from>" sorted by p_orderby and cut to page p_page (1-based) of
-- p_size rows (0 or less: every row). The count of all matching rows comes first (or last when
-- p_hitslast = 1) as the column p_hitsname, written as a literal so its type is INT.
DROP PROCEDURE IF EXISTS GS_Paging $$
CREATE PROCEDURE GS_Paging(IN p_select TEXT, IN p_from TEXT, IN p_orderby VARCHAR(1000),
                           IN p_page INT, IN p_size INT, IN p_hitsname VARCHAR(30), IN p_hitslast TINYINT)
BEGIN
    SET @gs_hits = 0;
    SET @gs_sql = CONCAT('SELECT COUNT(*) INTO @gs_hits ', p_from);
    PREPARE gs_stmt FROM @gs_sql;
    EXECUTE gs_stmt;
    DEALLOCATE PREPARE gs_stmt;
    SET @gs_sql = CONCAT('SELECT ',
        IF(p_hitslast = 1, CONCAT(p_select, ', ', IFNULL(@gs_hits, 0), ' AS ', p_hitsname),
                           CONCAT(IFNULL(@gs_hits, 0), ' AS ', p_hitsname, ', ', p_select)),
        ' ', p_from,
        IF(TRIM(IFNULL(p_orderby, '')) <> '', CONCAT(' ORDER BY ', p_orderby), ''),
        IF(IFNULL(p_size, 0) > 0,
           CONCAT(' LIMIT ', p_size, ' OFFSET ', (GREATEST(IFNULL(p_page, 1), 1) - 1) * p_size), ''));
    PREPARE gs_stmt FROM @gs_sql;
    EXECUTE gs_stmt;
    DEALLOCATE PREPARE gs_stmt;
END $$

-- The name to show for a customer or supplier: the company name, or surname and name.
DROP FUNCTION IF EXISTS GS_Nominativo $$
CREATE FUNCTION GS_Nominativo(p_ragsoc VARCHAR(255), p_cognome VARCHAR(255), p_nome VARCHAR(255)) RETURNS VARCHAR(600)
DETERMINISTIC
BEGIN
    RETURN IF(IFNULL(p_ragsoc, '') <> '', p_ragsoc, TRIM(CONCAT(IFNULL(p_cognome, ''), ' ', IFNULL(p_nome, ''))));
END $$

-- First (p_fine = 0) or last (p_fine = 1) day of a VAT settlement period in year p_anno.
-- IniPeriodo/FinePeriodo hold a month number (or "dd/mm").
DROP FUNCTION IF EXISTS GS_DataPeriodo $$
CREATE FUNCTION GS_DataPeriodo(p_periodo VARCHAR(50), p_anno INT, p_fine TINYINT) RETURNS DATE
DETERMINISTIC
BEGIN
    DECLARE s VARCHAR(50) DEFAULT REPLACE(REPLACE(TRIM(IFNULL(p_periodo, '')), '-', '/'), '.', '/');
    IF LOCATE('/', s) > 0 THEN
        RETURN STR_TO_DATE(CONCAT(s, '/', p_anno), '%d/%m/%Y');
    ELSEIF s REGEXP '^[0-9]{1,2}$' THEN
        IF p_fine = 1 THEN
            RETURN LAST_DAY(MAKEDATE(p_anno, 1) + INTERVAL (CAST(s AS UNSIGNED) - 1) MONTH);
        END IF;
        RETURN MAKEDATE(p_anno, 1) + INTERVAL (CAST(s AS UNSIGNED) - 1) MONTH;
    END IF;
    RETURN IF(p_fine = 1, MAKEDATE(p_anno, 1) + INTERVAL 1 YEAR - INTERVAL 1 DAY, MAKEDATE(p_anno, 1));
END $$

-- The VAT lines of the sales documents listed in the temporary table gs_docs(idOrdine):
-- product lines, transport expenses and contributions, each with taxable, tax and gross
-- amounts, into the temporary table gs_righe. Credit notes (tipologia 2) count negative when
-- p_segnonc = 1.
DROP PROCEDURE IF EXISTS GS_RigheIvaVendite $$
CREATE PROCEDURE GS_RigheIvaVendite(IN p_segnonc TINYINT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS gs_righe;
    CREATE TEMPORARY TABLE gs_righe (
        idOrdine BIGINT, idIva INT NULL, iva DECIMAL(6,2), FlgFCI TINYINT,
        imponibile DECIMAL(18,4), imposta DECIMAL(18,4), lordo DECIMAL(18,4));
    INSERT INTO gs_righe
    SELECT r.idOrdine, r.IdIva, r.iva, r.FlgFCI,
           r.imponibile * r.segno, (r.lordo - r.imponibile) * r.segno, r.lordo * r.segno
    FROM (SELECT PO.idOrdine, PO.IdIva, IFNULL(PO.iva, 0) AS iva, IFNULL(TP.FlgFCI, 0) AS FlgFCI,
                 IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1) AS segno,
                 IFNULL(PO.Imponibile, IFNULL(PO.qta, 1) * PO.prezzo * (1 - IFNULL(PO.sconto, 0) / 100)) AS imponibile,
                 IFNULL(PO.Lordo, IFNULL(PO.qta, 1) * PO.prezzo * (1 - IFNULL(PO.sconto, 0) / 100) * (1 + IFNULL(PO.iva, 0) / 100)) AS lordo
          FROM gs_docs D
          INNER JOIN Ordine O ON O.idOrdine = D.idOrdine
          INNER JOIN ProdottoOrdine PO ON PO.idOrdine = O.idOrdine
          LEFT JOIN Prodotto P ON P.idProdotto = PO.idProdotto
          LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
          WHERE PO.Imponibile IS NOT NULL OR PO.prezzo IS NOT NULL) r;
    INSERT INTO gs_righe
    SELECT O.idOrdine, O.IdIvaSpese, IFNULL(I.tasso, 0), 0,
           O.ImportoSpese * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1),
           O.ImportoSpese * IFNULL(I.tasso, 0) / 100 * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1),
           O.ImportoSpese * (1 + IFNULL(I.tasso, 0) / 100) * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1)
    FROM gs_docs D INNER JOIN Ordine O ON O.idOrdine = D.idOrdine
    LEFT JOIN Iva I ON I.idIva = O.IdIvaSpese
    WHERE IFNULL(O.ImportoSpese, 0) <> 0;
    INSERT INTO gs_righe
    SELECT O.idOrdine, O.IdIvaContributi, IFNULL(I.tasso, 0), 0,
           O.ContributiImporto * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1),
           (IFNULL(O.ContributiTotale, O.ContributiImporto) - O.ContributiImporto) * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1),
           IFNULL(O.ContributiTotale, O.ContributiImporto) * IF(O.tipologia = 2 AND p_segnonc = 1, -1, 1)
    FROM gs_docs D INNER JOIN Ordine O ON O.idOrdine = D.idOrdine
    LEFT JOIN Iva I ON I.idIva = O.IdIvaContributi
    WHERE IFNULL(O.ContributiImporto, 0) <> 0 AND IFNULL(O.ContributiDes, '') <> '';
END $$

-- ---------------------------------------------------------------------------------------------
-- Scalar functions used by given SQL
-- ---------------------------------------------------------------------------------------------

-- The reference a credit note prints for the invoice it corrects (Ordine.idOrdineRelativo),
-- in the form the sales form writes it: "rif. fatt. <protocollo> del dd/mm/yyyy".
DROP FUNCTION IF EXISTS GetRifFatturaNC $$
CREATE FUNCTION GetRifFatturaNC(p_idOrdine BIGINT) RETURNS VARCHAR(250)
READS SQL DATA
BEGIN
    DECLARE v_rif VARCHAR(250) DEFAULT NULL;
    SELECT CONCAT('rif. fatt. ', IFNULL(O.Protocollo, IFNULL(O.numero, '')), ' del ', DATE_FORMAT(O.dataOrdine, '%d/%m/%Y'))
      INTO v_rif
      FROM Ordine O WHERE O.idOrdine = p_idOrdine LIMIT 1;
    RETURN v_rif;
END $$

-- The same for a return to a supplier (FatturaAcquisto.IdFattRelativa): the supplier's invoice
-- number and date.
DROP FUNCTION IF EXISTS GetRifFatturaRF $$
CREATE FUNCTION GetRifFatturaRF(p_idFattura BIGINT) RETURNS VARCHAR(250)
READS SQL DATA
BEGIN
    DECLARE v_rif VARCHAR(250) DEFAULT NULL;
    SELECT CONCAT('rif. fatt. ', IFNULL(F.numero, ''), ' del ', DATE_FORMAT(F.data, '%d/%m/%Y'))
      INTO v_rif
      FROM FatturaAcquisto F WHERE F.idFatturaAcquisto = p_idFattura LIMIT 1;
    RETURN v_rif;
END $$

-- ---------------------------------------------------------------------------------------------
-- Paging lists
-- ---------------------------------------------------------------------------------------------

-- Customers (FrmEleClienti, FrmCercaClientiFornitori). idTipoAzione 2 (e-mail) keeps those
-- with an e-mail, 3 (SMS) those with a mobile number. FrmEleClienti reads the id in column 1
-- and opens its menus from columns 2 (Nuovo) and 3 (Documenti).
DROP PROCEDURE IF EXISTS Sel_ListaClientiPaging $$
CREATE PROCEDURE Sel_ListaClientiPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN CercaPer VARCHAR(255), IN CercaValore VARCHAR(1000), IN idTipoAzione INT)
BEGIN
    CALL GS_Paging('t.*',
        CONCAT('FROM (SELECT C.idCliente, ''Nuovo'' AS Nuovo, ''Documenti'' AS Documenti,',
               ' C.cognome AS Cognome, C.nome AS Nome, C.ragioneSociale AS RagioneSociale,',
               ' IFNULL(NULLIF(C.pIva, ''''), IB.PIva) AS piva, IFNULL(NULLIF(C.Cf, ''''), IB.CodFis) AS cf,',
               ' IB.Tel AS tel, C.CelRiferimento AS cell, C.CelRiferimento AS celRiferimento, C.email AS Email,',
               ' C.pec, C.titolo, C.tipologia, C.attivo',
               ' FROM Cliente C LEFT JOIN IndirizzoCliente IB ON IB.idIndirizzoCliente =',
               ' (SELECT I.idIndirizzoCliente FROM IndirizzoCliente I WHERE I.idCliente = C.idCliente',
               ' ORDER BY I.IdTipoIndirizzo, I.attivo DESC, I.idIndirizzoCliente LIMIT 1)) t WHERE 1 = 1',
               IF(TRIM(IFNULL(CercaPer, '')) <> '' AND IFNULL(CercaValore, '') <> '',
                  CONCAT(' AND ', CercaPer, ' LIKE ''%', CercaValore, '%'''), ''),
               CASE idTipoAzione WHEN 2 THEN ' AND IFNULL(t.Email, '''') <> '''''
                                 WHEN 3 THEN ' AND IFNULL(t.cell, '''') <> ''''' ELSE '' END),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Suppliers (FrmFornitori, FrmCercaClientiFornitori).
DROP PROCEDURE IF EXISTS Sel_ListaFornitoriPaging $$
CREATE PROCEDURE Sel_ListaFornitoriPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN CercaPer VARCHAR(255), IN CercaValore VARCHAR(1000), IN idTipoAzione INT)
BEGIN
    CALL GS_Paging('t.*',
        CONCAT('FROM (SELECT F.idFornitore, F.cognome AS Cognome, F.nome AS Nome, F.ragioneSociale AS RagioneSociale,',
               ' F.piva, F.cf, F.tel, F.cell, F.cell AS celRiferimento, F.email AS Email, F.fax, F.pec, F.attivo',
               ' FROM Fornitore F) t WHERE 1 = 1',
               IF(TRIM(IFNULL(CercaPer, '')) <> '' AND IFNULL(CercaValore, '') <> '',
                  CONCAT(' AND ', CercaPer, ' LIKE ''%', CercaValore, '%'''), ''),
               CASE idTipoAzione WHEN 2 THEN ' AND IFNULL(t.Email, '''') <> '''''
                                 WHEN 3 THEN ' AND IFNULL(t.cell, '''') <> ''''' ELSE '' END),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Products (BLLProdotti, FrmCercaProdotti). CercaPer names p.* (Prodotto) or pr.nome
-- (Produttore). CercaTipo is a LoadTipoFiltro key, its +++ standing for CercaValore; empty looks
-- for CercaValore anywhere. Quantity is the stock (signed movements), PercRicarico the mark-up on cost.
DROP PROCEDURE IF EXISTS Sel_ListaProdottiPaging $$
CREATE PROCEDURE Sel_ListaProdottiPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN CercaPer VARCHAR(255), IN CercaTipo VARCHAR(255), IN CercaValore VARCHAR(1000))
BEGIN
    CALL GS_Paging(CONCAT('p.idProdotto, p.tipologia,',
            ' IFNULL((SELECT SUM(IF(mm.segno, 1, -1) * IFNULL(mm.qta, 0)) FROM MovimentoMagazzino mm WHERE mm.idProdotto = p.idProdotto), 0) AS Quantity,',
            ' p.nome AS Nome, p.riferimento, p.ean, p.descrizione AS Descrizione, c.nome AS categoria,',
            ' IFNULL(p.CostoAcquisto, 0) AS CostoAcquisto, IFNULL(p.prezzo, 0) AS prezzo,',
            ' IF(IFNULL(p.CostoAcquisto, 0) = 0, 0, ROUND((IFNULL(p.prezzo, 0) - p.CostoAcquisto) * 100 / p.CostoAcquisto, 2)) AS PercRicarico,',
            ' pr.nome AS Produttore, ms.sigla AS SiglaMisura'),
        CONCAT('FROM Prodotto p LEFT JOIN Categoria c ON c.idCategoria = p.idCategoria',
               ' LEFT JOIN Produttore pr ON pr.idProduttore = p.idProduttore',
               ' LEFT JOIN Misura ms ON ms.IdMisura = p.idMisura WHERE 1 = 1',
               IF(TRIM(IFNULL(CercaPer, '')) <> '' AND IFNULL(CercaValore, '') <> '',
                  CONCAT(' AND ', CercaPer, IF(IFNULL(CercaTipo, '') = '', CONCAT(' LIKE ''%', CercaValore, '%'''),
                         REPLACE(CercaTipo, '+++', CercaValore))), '')),
        OrderBY, intPage, intPageSize, 'intTotalHits', 1);
END $$

-- Customer orders (BLLOrdini, for FrmEleOrdini). SelStatoOrdine and SelProdotto are lists of
-- ids separated by commas ('' = all); NumDoc matches the order number or protocol.
DROP PROCEDURE IF EXISTS Sel_ListaOrdiniPaging $$
CREATE PROCEDURE Sel_ListaOrdiniPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN CercaPer VARCHAR(255), IN CercaValore VARCHAR(1000), IN DataDal DATETIME, IN DataAl DATETIME,
    IN NumDoc VARCHAR(50), IN SelStatoOrdine VARCHAR(1000), IN SelProdotto VARCHAR(4000), IN SelIdCliente INT)
BEGIN
    CALL GS_Paging(CONCAT('o.idOrdine, o.tipologia, o.IdSTFattura, o.numero, o.Protocollo, o.dataOrdine,',
            ' GS_Nominativo(cl.ragioneSociale, cl.cognome, cl.nome) AS Cliente,',
            ' o.idCliente, o.IdStatoOrdine, so.DesStatoOrdine, o.imponibile, o.imposta, o.totale, o.note'),
        CONCAT('FROM Ordine o LEFT JOIN Cliente cl ON cl.idCliente = o.idCliente',
               ' LEFT JOIN Bas_StatoOrdine so ON so.IdStatoOrdine = o.IdStatoOrdine WHERE o.tipologia = 7',
               IF(TRIM(IFNULL(CercaPer, '')) <> '' AND IFNULL(CercaValore, '') <> '',
                  CONCAT(' AND ', CercaPer, ' LIKE ''%', CercaValore, '%'''), ''),
               IF(DataDal IS NULL, '', CONCAT(' AND DATE(o.dataOrdine) >= ''', DATE(DataDal), '''')),
               IF(DataAl IS NULL, '', CONCAT(' AND DATE(o.dataOrdine) <= ''', DATE(DataAl), '''')),
               IF(TRIM(IFNULL(NumDoc, '')) = '', '',
                  CONCAT(' AND (CAST(o.numero AS CHAR) = ''', REPLACE(TRIM(NumDoc), '''', ''''''), ''' OR o.Protocollo = ''', REPLACE(TRIM(NumDoc), '''', ''''''), ''')')),
               IF(TRIM(IFNULL(SelStatoOrdine, '')) = '', '',
                  CONCAT(' AND FIND_IN_SET(o.IdStatoOrdine, ''', REPLACE(REPLACE(SelStatoOrdine, ' ', ''), '''', ''), ''')')),
               IF(TRIM(IFNULL(SelProdotto, '')) = '', '',
                  CONCAT(' AND EXISTS (SELECT 1 FROM ProdottoOrdine po WHERE po.idOrdine = o.idOrdine AND FIND_IN_SET(po.idProdotto, ''',
                         REPLACE(REPLACE(SelProdotto, ' ', ''), '''', ''), '''))')),
               IF(IFNULL(SelIdCliente, 0) = 0, '', CONCAT(' AND o.idCliente = ', SelIdCliente))),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Stock movements (FrmMagazzino). CercaPer names p.* (Prodotto), CercaTipo as for products;
-- OrderBY may name mm.*.
DROP PROCEDURE IF EXISTS Sel_ListaMovimentiPaging $$
CREATE PROCEDURE Sel_ListaMovimentiPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN CercaPer VARCHAR(255), IN CercaTipo VARCHAR(255), IN CercaValore VARCHAR(1000))
BEGIN
    CALL GS_Paging(CONCAT('mm.idMovimento, mm.idProdotto AS idprodotto, p.nome AS Nome, mm.segno,',
            ' COALESCE(CONCAT(td.DesTipoDoc, '' '', o.Protocollo), CONCAT(''Fatt. acq. '', fa.numero), '''') AS NumDocumento,',
            ' mm.data, mm.qta, mm.causale, p.riferimento'),
        CONCAT('FROM MovimentoMagazzino mm INNER JOIN Prodotto p ON p.idProdotto = mm.idProdotto',
               ' LEFT JOIN Ordine o ON o.idOrdine = mm.idDocumentoVendita',
               ' LEFT JOIN Bas_TipologiaDocumento td ON td.IdTipoDoc = o.tipologia',
               ' LEFT JOIN FatturaAcquisto fa ON fa.idFatturaAcquisto = mm.idFatturaAcquisto WHERE 1 = 1',
               IF(TRIM(IFNULL(CercaPer, '')) <> '' AND IFNULL(CercaValore, '') <> '',
                  CONCAT(' AND ', CercaPer, IF(IFNULL(CercaTipo, '') = '', CONCAT(' LIKE ''%', CercaValore, '%'''),
                         REPLACE(CercaTipo, '+++', CercaValore))), '')),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Payments of sales and purchase documents (FrmElePagamenti). @varchar is text looked for in
-- the customer/supplier name; ChkEntrata keeps money in (sales, supplier returns), ChkUscita
-- money out (purchases, credit notes); Saldato -1 all, 0 open, 1 settled; SelTipoPagamento is a
-- list of idTipoPagamento ('' = all). Columns 1, 2, 3 and 12 are read by position.
DROP PROCEDURE IF EXISTS Sel_ListaPagamentiPaging $$
CREATE PROCEDURE Sel_ListaPagamentiPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN `varchar` VARCHAR(1000), IN ChkEntrata INT, IN ChkUscita INT, IN Saldato INT,
    IN SelTipoPagamento VARCHAR(1000), IN DataDal DATETIME, IN DataAl DATETIME)
BEGIN
    CALL GS_Paging(CONCAT('t.idOrdine, t.idFatturaAcquisto, t.tipologia, t.idPagamento, t.data, t.Documento, t.NumDoc, t.Destinatario,',
            ' t.TipoPagamento, t.Entrata, t.Uscita, t.saldato, t.IdSTFattura, t.note,',
            ' SUM(t.Entrata) OVER () AS SommaEntrate, SUM(t.Uscita) OVER () AS SommaUscite'),
        CONCAT('FROM (SELECT pg.idPagamento, pg.idOrdine, pg.idFatturaAcquisto, IFNULL(o.tipologia, fa.Tipologia) AS tipologia,',
               ' o.IdSTFattura, pg.data, pg.saldato, pg.note, tp.nome AS TipoPagamento, pg.idTipoPagamento,',
               ' IFNULL(CONCAT(td.DesTipoDoc, '' '', o.Protocollo), CONCAT(tdf.DesTipoDoc, '' '', IFNULL(fa.numero, ''''))) AS Documento,',
               ' IFNULL(o.Protocollo, fa.numero) AS NumDoc,',
               ' IF(pg.idOrdine IS NOT NULL,',
               '  GS_Nominativo(cl.ragioneSociale, cl.cognome, cl.nome),',
               '  GS_Nominativo(fo.ragioneSociale, fo.cognome, fo.nome)) AS Destinatario,',
               ' IF((pg.idOrdine IS NOT NULL AND o.tipologia <> 2) OR fa.Tipologia = 5, IFNULL(pg.importo, 0), 0) AS Entrata,',
               ' IF((pg.idOrdine IS NOT NULL AND o.tipologia <> 2) OR fa.Tipologia = 5, 0, IFNULL(pg.importo, 0)) AS Uscita',
               ' FROM Pagamento pg LEFT JOIN Ordine o ON o.idOrdine = pg.idOrdine',
               ' LEFT JOIN Cliente cl ON cl.idCliente = o.idCliente',
               ' LEFT JOIN Bas_TipologiaDocumento td ON td.IdTipoDoc = o.tipologia',
               ' LEFT JOIN FatturaAcquisto fa ON fa.idFatturaAcquisto = pg.idFatturaAcquisto',
               ' LEFT JOIN Bas_TipologiaDocumento tdf ON tdf.IdTipoDoc = fa.Tipologia',
               ' LEFT JOIN Fornitore fo ON fo.idFornitore = fa.idFornitore',
               ' LEFT JOIN TipoPagamento tp ON tp.idTipoPagamento = pg.idTipoPagamento) t WHERE 1 = 1',
               IF(IFNULL(`varchar`, '') = '', '', CONCAT(' AND t.Destinatario LIKE ''%', `varchar`, '%''')),
               CONCAT(' AND (', IF(ChkEntrata = 1, 't.Entrata <> 0', '1 = 0'), ' OR ', IF(ChkUscita = 1, 't.Uscita <> 0', '1 = 0'),
                      IF(ChkEntrata = 1 AND ChkUscita = 1, ' OR (t.Entrata = 0 AND t.Uscita = 0)', ''), ')'),
               IF(IFNULL(Saldato, -1) IN (0, 1), CONCAT(' AND t.saldato = ', Saldato), ''),
               IF(TRIM(IFNULL(SelTipoPagamento, '')) = '', '',
                  CONCAT(' AND FIND_IN_SET(t.idTipoPagamento, ''', REPLACE(REPLACE(SelTipoPagamento, ' ', ''), '''', ''), ''')')),
               IF(DataDal IS NULL, '', CONCAT(' AND DATE(t.data) >= ''', DATE(DataDal), '''')),
               IF(DataAl IS NULL, '', CONCAT(' AND DATE(t.data) <= ''', DATE(DataAl), ''''))),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Purchase documents (FrmEleDocPassivi). @varchar is a condition built by the form on the
-- aliases o (FatturaAcquisto) and Fornitore; ChkFattura is 4 or 0, ChkReso 5 or 0, ChkNota a
-- third tipologia or 0; IdValue carries "idFatturaAcquisto|Tipologia".
DROP PROCEDURE IF EXISTS Sel_ListaDocumentiPassiviPaging $$
CREATE PROCEDURE Sel_ListaDocumentiPassiviPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN `varchar` VARCHAR(4000), IN ChkFattura INT, IN ChkReso INT, IN ChkNota INT, IN Saldato INT,
    IN DataDal DATETIME, IN DataAl DATETIME, IN NumDoc VARCHAR(50), IN IdContoSpese INT)
BEGIN
    CALL GS_Paging(CONCAT('CONCAT(o.idFatturaAcquisto, ''|'', o.Tipologia) AS IdValue, o.idFatturaAcquisto, o.Tipologia,',
            ' td.DesTipoDoc, o.protocollo AS Protocollo, o.numero AS Numero, o.data AS Data,',
            ' GS_Nominativo(Fornitore.ragioneSociale, Fornitore.cognome, Fornitore.nome) AS ragioneSociale, Fornitore.piva,',
            ' o.imponibile AS Imponibile, o.imposte AS Imposte, o.totale AS Totale,',
            ' o.ImportoDaSaldare, o.ImportoSaldato, SUM(IFNULL(o.ImportoDaSaldare, 0)) OVER () AS SommaTotale'),
        CONCAT('FROM FatturaAcquisto o LEFT JOIN Fornitore ON Fornitore.idFornitore = o.idFornitore',
               ' LEFT JOIN Bas_TipologiaDocumento td ON td.IdTipoDoc = o.Tipologia',
               ' WHERE o.Tipologia IN (', IFNULL(ChkFattura, 0), ', ', IFNULL(ChkReso, 0), ', ', IFNULL(ChkNota, 0), ')',
               IF(TRIM(IFNULL(`varchar`, '')) = '', '', CONCAT(' AND ', `varchar`)),
               CASE IFNULL(Saldato, -1)
                   WHEN 0 THEN ' AND IFNULL(o.ImportoSaldato, 0) < IFNULL(o.totale, 0)'
                   WHEN 1 THEN ' AND IFNULL(o.ImportoSaldato, 0) >= IFNULL(o.totale, 0)' ELSE '' END,
               IF(DataDal IS NULL, '', CONCAT(' AND DATE(o.data) >= ''', DATE(DataDal), '''')),
               IF(DataAl IS NULL, '', CONCAT(' AND DATE(o.data) <= ''', DATE(DataAl), '''')),
               IF(TRIM(IFNULL(NumDoc, '')) = '', '',
                  CONCAT(' AND (o.numero = ''', REPLACE(TRIM(NumDoc), '''', ''''''), ''' OR o.protocollo = ''', REPLACE(TRIM(NumDoc), '''', ''''''), ''')')),
               IF(IFNULL(IdContoSpese, 0) = 0, '',
                  CONCAT(' AND EXISTS (SELECT 1 FROM ProdottoFatturaAcquisto pf WHERE pf.idFatturaAcquisto = o.idFatturaAcquisto AND pf.IdContoSpese = ', IdContoSpese, ')'))),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Texts of earlier e-mail/SMS actions, to reuse one (FrmCercaTestiAzioni). selCLiFor 0 takes
-- actions sent to customers, 1 to suppliers.
DROP PROCEDURE IF EXISTS Sel_TestoAzioniPaging $$
CREATE PROCEDURE Sel_TestoAzioniPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN DataDal DATETIME, IN DataAl DATETIME, IN selCLiFor SMALLINT)
BEGIN
    CALL GS_Paging('a.IdAzione, a.TestoAzione, a.OggettoAzione, a.DataAzione, a.IdTipoAzione',
        CONCAT('FROM Dat_Azioni a WHERE IFNULL(a.TestoAzione, '''') <> ''''',
               IF(selCLiFor = 1, ' AND a.IdFornitore IS NOT NULL', ' AND a.IdCliente IS NOT NULL'),
               IF(DataDal IS NULL, '', CONCAT(' AND DATE(a.DataAzione) >= ''', DATE(DataDal), '''')),
               IF(DataAl IS NULL, '', CONCAT(' AND DATE(a.DataAzione) <= ''', DATE(DataAl), ''''))),
        OrderBY, intPage, intPageSize, 'intTotalHits', 0);
END $$

-- Actions (RepoAzioni.ListaAzioniPaging, read as AzioneLista). @varchar is text looked for in
-- the recipient, name and subject; Evase 0 open, 1 done, other all; idTipoAzione NULL all.
DROP PROCEDURE IF EXISTS Sel_ListaAzioniPaging $$
CREATE PROCEDURE Sel_ListaAzioniPaging(IN intPage INT, IN intPageSize INT, IN OrderBY VARCHAR(1000),
    IN `varchar` VARCHAR(1000), IN DataDal DATETIME, IN DataAl DATETIME, IN Evase INT, IN idTipoAzione INT)
BEGIN
    CALL GS_Paging(CONCAT('o.IdAzione, o.IdTipoAzione, o.NomeAzione, o.TestoAzione, o.OggettoAzione, o.DataAzione,',
            ' o.Cellulare, o.Email, o.DataEvasione, o.DataPreCarico, o.DesEsitoAzione, o.IdCliente, o.IdFornitore,',
            ' ta.DesTipoAzione,',
            ' CASE WHEN o.IdCliente IS NOT NULL THEN GS_Nominativo(cl.ragioneSociale, cl.cognome, cl.nome)',
            '      WHEN o.IdFornitore IS NOT NULL THEN GS_Nominativo(fo.ragioneSociale, fo.cognome, fo.nome)',
            '      ELSE '''' END AS Destinatario,',
            ' CASE WHEN o.IdCliente IS NOT NULL THEN ''Cliente'' WHEN o.IdFornitore IS NOT NULL THEN ''Fornitore'' ELSE '''' END AS TipoDestinatario'),
        CONCAT('FROM Dat_Azioni o LEFT JOIN Bas_TipoAzioni ta ON ta.IdTipoAzione = o.IdTipoAzione',
               ' LEFT JOIN Cliente cl ON cl.idCliente = o.IdCliente LEFT JOIN Fornitore fo ON fo.idFornitore = o.IdFornitore WHERE 1 = 1',
               IF(IFNULL(`varchar`, '') = '', '',
                  CONCAT(' AND CONCAT_WS('' '', cl.ragioneSociale, cl.cognome, cl.nome, fo.ragioneSociale, fo.cognome, fo.nome, o.NomeAzione, o.OggettoAzione) LIKE ''%',
                         REPLACE(`varchar`, '''', ''''''), '%''')),
               IF(DataDal IS NULL, '', CONCAT(' AND DATE(o.DataAzione) >= ''', DATE(DataDal), '''')),
               IF(DataAl IS NULL, '', CONCAT(' AND DATE(o.DataAzione) <= ''', DATE(DataAl), '''')),
               CASE Evase WHEN 0 THEN ' AND o.DataEvasione IS NULL' WHEN 1 THEN ' AND o.DataEvasione IS NOT NULL' ELSE '' END,
               IF(idTipoAzione IS NULL, '', CONCAT(' AND o.IdTipoAzione = ', idTipoAzione))),
        OrderBY, intPage, intPageSize, 'TotalHits', 1);
END $$

-- ---------------------------------------------------------------------------------------------
-- Single records
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS Sel_ClienteByID $$
CREATE PROCEDURE Sel_ClienteByID(IN IdCliente INT)
BEGIN
    SELECT C.* FROM Cliente C WHERE C.idCliente = IdCliente;
END $$

-- Product with its VAT rate, unit, stock (Giacenza: signed movements), quantity committed to
-- open orders (Impegnati) and whether its kind moves stock.
DROP PROCEDURE IF EXISTS Sel_ProdottoByID $$
CREATE PROCEDURE Sel_ProdottoByID(IN idProdotto BIGINT)
BEGIN
    SELECT P.*, I.tasso, M.sigla AS SiglaMisura, IFNULL(TP.FlgMovMagazzino, 0) AS FlgMovMagazzino,
           IFNULL((SELECT SUM(IF(MM.segno, 1, -1) * IFNULL(MM.qta, 0)) FROM MovimentoMagazzino MM
                   WHERE MM.idProdotto = P.idProdotto), 0) AS Giacenza,
           IFNULL((SELECT SUM(IFNULL(PI.Qta, 0)) FROM Dat_ProdottiImpegnati PI
                   INNER JOIN Ordine O ON O.idOrdine = PI.IdOrdine
                   WHERE PI.IdProdotto = P.idProdotto AND IFNULL(O.IdStatoOrdine, 0) NOT IN (4, 5)), 0) AS Impegnati
    FROM Prodotto P
    LEFT JOIN Iva I ON I.idIva = P.idIva
    LEFT JOIN Misura M ON M.IdMisura = P.idMisura
    LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
    WHERE P.idProdotto = idProdotto;
END $$

DROP PROCEDURE IF EXISTS Sel_MovimentoMagazzinoByID $$
CREATE PROCEDURE Sel_MovimentoMagazzinoByID(IN id INT)
BEGIN
    SELECT MM.* FROM MovimentoMagazzino MM WHERE MM.idMovimento = id;
END $$

-- A sales document with the reference to the invoice it corrects (RifFattura) and, for an
-- order, whether a document was made from its lines (ExistsDoc, Fattura.DatiFattura.vb locks the status).
DROP PROCEDURE IF EXISTS Sel_FatturaByID $$
CREATE PROCEDURE Sel_FatturaByID(IN idOrdine BIGINT)
BEGIN
    SELECT O.*, GetRifFatturaNC(O.idOrdineRelativo) AS RifFattura,
           IF(EXISTS (SELECT 1 FROM ProdottoOrdine X JOIN ProdottoOrdine PO ON PO.IdProdOrdine = X.IdProdOrdineCollegato
                      WHERE PO.idOrdine = O.idOrdine), 1, 0) AS ExistsDoc
    FROM Ordine O WHERE O.idOrdine = idOrdine;
END $$

-- A purchase document with the reference to the invoice a return relates to (RifFattura).
DROP PROCEDURE IF EXISTS Sel_FatturaAcquistoByID $$
CREATE PROCEDURE Sel_FatturaAcquistoByID(IN idFattura BIGINT)
BEGIN
    SELECT F.*, GetRifFatturaRF(F.IdFattRelativa) AS RifFattura
    FROM FatturaAcquisto F WHERE F.idFatturaAcquisto = idFattura;
END $$

-- An action; Destinatario is the customer's or supplier's name.
DROP PROCEDURE IF EXISTS Sel_Dat_AzioneByID $$
CREATE PROCEDURE Sel_Dat_AzioneByID(IN idazione INT)
BEGIN
    SELECT A.*,
           CASE WHEN A.IdCliente IS NOT NULL THEN GS_Nominativo(CL.ragioneSociale, CL.cognome, CL.nome)
                WHEN A.IdFornitore IS NOT NULL THEN GS_Nominativo(FO.ragioneSociale, FO.cognome, FO.nome)
                ELSE '' END AS Destinatario
    FROM Dat_Azioni A
    LEFT JOIN Cliente CL ON CL.idCliente = A.IdCliente
    LEFT JOIN Fornitore FO ON FO.idFornitore = A.IdFornitore
    WHERE A.IdAzione = idazione;
END $$

-- ---------------------------------------------------------------------------------------------
-- Lists and checks
-- ---------------------------------------------------------------------------------------------

-- Documents of a customer that a new document can take in (Fattura's "Documenti Cliente").
-- Key is "<tipologia>|<idOrdine>". A deferred invoice (IdTipoFattura 3) takes transport
-- documents not yet invoiced; a credit note takes invoices; any other document takes orders
-- not concluded nor cancelled that it does not hold yet.
DROP PROCEDURE IF EXISTS Sel_ListaDocumentiClientePerNuovaFattura $$
CREATE PROCEDURE Sel_ListaDocumentiClientePerNuovaFattura(IN idCliente INT, IN IdTipoFattura INT, IN IdTipoDocumento INT)
BEGIN
    DECLARE v_tipo INT DEFAULT CASE WHEN IdTipoDocumento = 1 AND IdTipoFattura = 3 THEN 6
                                    WHEN IdTipoDocumento = 2 THEN 1 ELSE 7 END;
    SELECT CONCAT(O.tipologia, '|', O.idOrdine) AS `Key`,
           CONCAT(IFNULL(TD.DesTipoDoc, ''), ' n. ', IFNULL(O.Protocollo, IFNULL(O.numero, '')),
                  ' del ', IFNULL(DATE_FORMAT(O.dataOrdine, '%d/%m/%Y'), '')) AS `Value`
    FROM Ordine O
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = O.tipologia
    WHERE O.idCliente = idCliente AND O.tipologia = v_tipo
      AND (v_tipo <> 7 OR IFNULL(O.IdStatoOrdine, 0) NOT IN (4, 5))
      AND (v_tipo <> 6 OR (NOT EXISTS (SELECT 1 FROM Ass_DDT_Fatture A WHERE A.IdDDT = O.idOrdine)
                           AND NOT EXISTS (SELECT 1 FROM ProdottoOrdine PO INNER JOIN Ordine F ON F.idOrdine = PO.idOrdine
                                           WHERE PO.IdDDT = O.idOrdine AND F.tipologia = 1)))
      AND (v_tipo <> 7 OR NOT EXISTS (SELECT 1 FROM ProdottoOrdine PO INNER JOIN Ordine D ON D.idOrdine = PO.idOrdine
                                      WHERE PO.IdDDT = O.idOrdine AND D.tipologia = IdTipoDocumento
                                        AND IFNULL(D.IdSTFattura, 0) = IFNULL(IdTipoFattura, 0)))
    ORDER BY O.dataOrdine, O.idOrdine;
END $$

-- Deletes a sales document with its lines, payments, stock movements, committed stock and
-- links; documents that referred to it lose the reference.
DROP PROCEDURE IF EXISTS Del_DocumentiAttivi $$
CREATE PROCEDURE Del_DocumentiAttivi(IN IdOrdine BIGINT, IN IdTipoDoc INT, IN IdSottoTipoFatt INT)
BEGIN
    DECLARE v_id BIGINT DEFAULT IdOrdine;
    DELETE FROM MovimentoMagazzino WHERE idDocumentoVendita = v_id
        OR IdProdOrdine IN (SELECT PO.IdProdOrdine FROM ProdottoOrdine PO WHERE PO.idOrdine = v_id);
    DELETE FROM Dat_ProdottiImpegnati WHERE Dat_ProdottiImpegnati.IdOrdine = v_id
        OR IdProdOrdine IN (SELECT PO.IdProdOrdine FROM ProdottoOrdine PO WHERE PO.idOrdine = v_id);
    DELETE FROM Pagamento WHERE Pagamento.idOrdine = v_id;
    DELETE FROM Ass_DDT_Fatture WHERE IdDDT = v_id OR IdFattura = v_id;
    UPDATE ProdottoOrdine SET IdDDT = NULL WHERE IdDDT = v_id;
    UPDATE ProdottoOrdine SET IdFatturaDacconto = NULL WHERE IdFatturaDacconto = v_id;
    UPDATE ProdottoOrdine SET IdProdOrdineCollegato = NULL
        WHERE IdProdOrdineCollegato IN (SELECT X.IdProdOrdine FROM (SELECT PO.IdProdOrdine FROM ProdottoOrdine PO WHERE PO.idOrdine = v_id) X);
    UPDATE Ordine SET idOrdineRelativo = NULL WHERE idOrdineRelativo = v_id;
    DELETE FROM ProdottoOrdine WHERE ProdottoOrdine.idOrdine = v_id;
    DELETE FROM Ordine WHERE Ordine.idOrdine = v_id;
END $$

-- Lines of a sales document (Fattura), with the stock flag of the product's kind, whether
-- another line refers to it (ExistsCollegato) and the status of the order it came from.
-- The second result set holds the reason of its stock movements.
DROP PROCEDURE IF EXISTS Sel_DettaglioFatture $$
CREATE PROCEDURE Sel_DettaglioFatture(IN idFattura BIGINT)
BEGIN
    SELECT PO.*, P.tipologia, TP.FlgMovMagazzino,
           IF(EXISTS (SELECT 1 FROM ProdottoOrdine X WHERE X.IdProdOrdineCollegato = PO.IdProdOrdine), 1, 0) AS ExistsCollegato,
           OD.IdStatoOrdine
    FROM ProdottoOrdine PO
    LEFT JOIN Prodotto P ON P.idProdotto = PO.idProdotto
    LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
    LEFT JOIN Ordine OD ON OD.idOrdine = PO.IdDDT
    WHERE PO.idOrdine = idFattura
    ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
    SELECT MM.idTipoMovimento, MM.causale
    FROM MovimentoMagazzino MM
    WHERE MM.idDocumentoVendita = idFattura
    ORDER BY MM.idMovimento
    LIMIT 1;
END $$

-- Lines of a customer document being taken into another (first result set) and its carrier,
-- currency and addresses (second result set).
DROP PROCEDURE IF EXISTS Sel_DettaglioDocumentoClienteDaInserire $$
CREATE PROCEDURE Sel_DettaglioDocumentoClienteDaInserire(IN idOrdine BIGINT, IN idTipoDoc INT)
BEGIN
    SELECT PO.*, TP.FlgMovMagazzino, P.tipologia
    FROM ProdottoOrdine PO
    LEFT JOIN Prodotto P ON P.idProdotto = PO.idProdotto
    LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
    WHERE PO.idOrdine = idOrdine
    ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
    SELECT O.idVettore, O.IdValuta AS idValuta, O.idIndirizzoFatturazione, O.idIndirizzoSpedizione
    FROM Ordine O WHERE O.idOrdine = idOrdine;
END $$

-- Lines of a purchase document.
DROP PROCEDURE IF EXISTS Sel_ProdottiFatturaAcquisto $$
CREATE PROCEDURE Sel_ProdottiFatturaAcquisto(IN idFattura BIGINT)
BEGIN
    SELECT PF.IdFAProdotto, PF.idFatturaAcquisto, PF.idProdotto AS IdProdotto, PF.nome AS NomeProdotto,
           CS.DesContoSpese, PF.qta, PF.prezzo, PF.iva, PF.IdContoSpese, PF.IdTipologiaRow, PF.idTipoMovimento
    FROM ProdottoFatturaAcquisto PF
    LEFT JOIN Bas_ContoSpese CS ON CS.IdContoSpese = PF.IdContoSpese
    WHERE PF.idFatturaAcquisto = idFattura
    ORDER BY PF.IdFAProdotto;
END $$

-- Addresses of a customer; the address kinds are 1 billing and 2 shipping (TipoIndirizzo).
DROP PROCEDURE IF EXISTS Sel_IndirizziCliente $$
CREATE PROCEDURE Sel_IndirizziCliente(IN IdCliente INT)
BEGIN
    SELECT I.*, NULL AS Indirizzo2, C.Nome AS NomeComune, C.CAP AS Cap, PR.Sigla, N.DesNazione,
           CASE I.IdTipoIndirizzo WHEN 1 THEN 'Fatturazione' WHEN 2 THEN 'Spedizione' ELSE '' END AS DesTipoIndirizzo
    FROM IndirizzoCliente I
    LEFT JOIN Comune C ON C.IDComune = I.idComune
    LEFT JOIN Provincia PR ON PR.IDProvincia = C.IDProvincia
    LEFT JOIN Bas_Nazioni N ON N.IdNazione = I.IdNazione
    WHERE I.idCliente = IdCliente AND I.attivo = 1
    ORDER BY I.IdTipoIndirizzo, I.idIndirizzoCliente;
END $$

-- Addresses of a supplier.
DROP PROCEDURE IF EXISTS Sel_IndirizziFornitori $$
CREATE PROCEDURE Sel_IndirizziFornitori(IN idFornitore INT)
BEGIN
    SELECT I.idIndirizzoFornitore, I.idFornitore, I.indirizzo AS Indirizzo, I.idComune AS IdComune,
           C.Nome AS nome, C.CAP AS Cap, PR.Sigla, I.note AS Note, I.predefinito, I.attivo
    FROM IndirizzoFornitore I
    LEFT JOIN Comune C ON C.IDComune = I.idComune
    LEFT JOIN Provincia PR ON PR.IDProvincia = C.IDProvincia
    WHERE I.idFornitore = idFornitore AND I.attivo = 1
    ORDER BY I.predefinito DESC, I.idIndirizzoFornitore;
END $$

-- Customer addresses for the document forms (read as IndirizziDocumenti): 0 in an argument
-- means any. The two address texts put 'char(10)' between lines; the callers turn it into a
-- line break.
DROP PROCEDURE IF EXISTS Sel_IndirizziClientiDocumenti $$
CREATE PROCEDURE Sel_IndirizziClientiDocumenti(IN idCliente INT, IN idIndirizzo BIGINT, IN IdTipoIndirizzo TINYINT)
BEGIN
    SELECT I.idIndirizzoCliente AS `Key`,
           CONCAT_WS(' - ', NULLIF(I.indirizzo, ''), NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''),
                     IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), '')) AS `Value`,
           CONCAT_WS('char(10)',
                     NULLIF(TRIM(CONCAT_WS(' ', NULLIF(I.Company, ''), NULLIF(I.Cognome, ''), NULLIF(I.Nome, ''))), ''),
                     NULLIF(I.indirizzo, ''),
                     NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''), IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), ''),
                     NULLIF(N.DesNazione, ''),
                     IF(IFNULL(I.Tel, '') <> '', CONCAT('Tel. ', I.Tel), NULL),
                     IF(IFNULL(I.Cel, '') <> '', CONCAT('Cell. ', I.Cel), NULL)) AS IndirizzoSpedizioni,
           CONCAT_WS('char(10)',
                     NULLIF(TRIM(CONCAT_WS(' ', NULLIF(I.Company, ''), NULLIF(I.Cognome, ''), NULLIF(I.Nome, ''))), ''),
                     NULLIF(I.indirizzo, ''),
                     NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''), IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), ''),
                     NULLIF(N.DesNazione, ''),
                     IF(IFNULL(I.PIva, '') <> '', CONCAT('P.Iva ', I.PIva), NULL),
                     IF(IFNULL(I.CodFis, '') <> '', CONCAT('C.F. ', I.CodFis), NULL)) AS IndirizzoFatturazioni,
           I.idCliente AS IdParent
    FROM IndirizzoCliente I
    LEFT JOIN Comune C ON C.IDComune = I.idComune
    LEFT JOIN Provincia PR ON PR.IDProvincia = C.IDProvincia
    LEFT JOIN Bas_Nazioni N ON N.IdNazione = I.IdNazione
    WHERE (idCliente = 0 OR I.idCliente = idCliente)
      AND (IFNULL(idIndirizzo, 0) = 0 OR I.idIndirizzoCliente = idIndirizzo)
      AND (IFNULL(IdTipoIndirizzo, 0) = 0 OR I.IdTipoIndirizzo = IdTipoIndirizzo)
      AND (IFNULL(idIndirizzo, 0) <> 0 OR I.attivo = 1)
    ORDER BY I.idIndirizzoCliente;
END $$

-- Every supplier address (read as IndirizziDocumenti; RepoFornitori filters by IdParent).
DROP PROCEDURE IF EXISTS Sel_TuttiIndirizziFornitori $$
CREATE PROCEDURE Sel_TuttiIndirizziFornitori()
BEGIN
    SELECT I.idIndirizzoFornitore AS `Key`,
           CONCAT_WS(' - ', NULLIF(I.indirizzo, ''), NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''),
                     IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), '')) AS `Value`,
           CONCAT_WS('char(10)',
                     NULLIF(GS_Nominativo(F.ragioneSociale, F.cognome, F.nome), ''),
                     NULLIF(I.indirizzo, ''),
                     NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''), IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), '')) AS IndirizzoSpedizioni,
           CONCAT_WS('char(10)',
                     NULLIF(GS_Nominativo(F.ragioneSociale, F.cognome, F.nome), ''),
                     NULLIF(I.indirizzo, ''),
                     NULLIF(TRIM(CONCAT(IFNULL(C.CAP, ''), ' ', IFNULL(C.Nome, ''), IF(IFNULL(PR.Sigla, '') <> '', CONCAT(' (', PR.Sigla, ')'), ''))), ''),
                     IF(IFNULL(F.piva, '') <> '', CONCAT('P.Iva ', F.piva), NULL),
                     IF(IFNULL(F.cf, '') <> '', CONCAT('C.F. ', F.cf), NULL)) AS IndirizzoFatturazioni,
           I.idFornitore AS IdParent
    FROM IndirizzoFornitore I
    INNER JOIN Fornitore F ON F.idFornitore = I.idFornitore
    LEFT JOIN Comune C ON C.IDComune = I.idComune
    LEFT JOIN Provincia PR ON PR.IDProvincia = C.IDProvincia
    WHERE I.attivo = 1
    ORDER BY I.idFornitore, I.predefinito DESC, I.idIndirizzoFornitore;
END $$

-- Categories with the name of their parent (Categoria).
DROP PROCEDURE IF EXISTS Sel_Categorie $$
CREATE PROCEDURE Sel_Categorie()
BEGIN
    SELECT C.idCategoria, C.nome, C.descrizione, G.nome AS Categoria, C.genitore
    FROM Categoria C LEFT JOIN Categoria G ON G.idCategoria = C.genitore
    ORDER BY C.nome;
END $$

DROP PROCEDURE IF EXISTS Sel_ListaIva $$
CREATE PROCEDURE Sel_ListaIva()
BEGIN
    SELECT I.idIva, I.tasso AS Tasso, I.nome, I.descrizione, I.predefinito, I.Natura, I.RiferimentoNormativo, I.detraibile
    FROM Iva I ORDER BY I.tasso DESC, I.nome;
END $$

DROP PROCEDURE IF EXISTS Sel_ListaSpese $$
CREATE PROCEDURE Sel_ListaSpese()
BEGIN
    SELECT S.IdSpese AS idspese, S.DesSpese, S.Importo, I.nome AS NomeIVA, S.FlgAttivo, S.IdIva AS idIva
    FROM Bas_Spese S LEFT JOIN Iva I ON I.idIva = S.IdIva
    ORDER BY S.DesSpese;
END $$

DROP PROCEDURE IF EXISTS Sel_ListaNumerazioneDocumenti $$
CREATE PROCEDURE Sel_ListaNumerazioneDocumenti()
BEGIN
    SELECT N.IdNumDoc AS idnumdoc, N.NameNumDoc AS namenumdoc, T.DesTipoDoc, N.FlgAttivo, N.IdTipoDoc AS idTipoDoc
    FROM Bas_NumerazioneDocumenti N LEFT JOIN Bas_TipologiaDocumento T ON T.IdTipoDoc = N.IdTipoDoc
    ORDER BY N.IdTipoDoc, N.NameNumDoc;
END $$

-- One row for each document (sales or purchase) numbered with IdNumDoc.
DROP PROCEDURE IF EXISTS Sel_CheckExistsDocAssociato $$
CREATE PROCEDURE Sel_CheckExistsDocAssociato(IN IdNumDoc INT)
BEGIN
    SELECT O.idOrdine AS IdDocumento, O.tipologia FROM Ordine O WHERE O.IdNumDoc = IdNumDoc
    UNION ALL
    SELECT F.idFatturaAcquisto, F.Tipologia FROM FatturaAcquisto F WHERE F.IdNumDoc = IdNumDoc;
END $$

DROP PROCEDURE IF EXISTS Sel_Lista_AllegatiAzione $$
CREATE PROCEDURE Sel_Lista_AllegatiAzione(IN idAzione INT)
BEGIN
    SELECT A.IdAllegato, A.IdAzione AS idAzione, A.Percorso AS percorso, A.DataCaricamento AS datacaricamento
    FROM Dat_AllegatiAzione A WHERE A.IdAzione = idAzione ORDER BY A.IdAllegato;
END $$

DROP PROCEDURE IF EXISTS Sel_Azioni_ByPercorsoAllegato $$
CREATE PROCEDURE Sel_Azioni_ByPercorsoAllegato(IN idazione INT, IN percorso VARCHAR(500))
BEGIN
    SELECT A.IdAllegato, A.IdAzione, A.Percorso, A.DataCaricamento
    FROM Dat_AllegatiAzione A WHERE A.IdAzione = idazione AND A.Percorso = percorso;
END $$

-- ---------------------------------------------------------------------------------------------
-- Printing from layouts (StampaDocumentiDaLayout, StampaDaLayout.*)
-- ---------------------------------------------------------------------------------------------

-- Header of the document to print: the sales document, or for tipologia 5 (return to a
-- supplier) the purchase document, with the names the layout modules read.
DROP PROCEDURE IF EXISTS Sel_DocumentoStampa_byID $$
CREATE PROCEDURE Sel_DocumentoStampa_byID(IN IdTipologia INT, IN IdOrdine BIGINT)
BEGIN
    IF IdTipologia = 5 THEN
        SELECT F.idFatturaAcquisto AS idOrdine, F.Tipologia AS tipologia, NULL AS IdSTFattura,
               F.totale AS TotaleOrdine, F.imposte AS TotaleIva, F.imponibile AS TotaleImponibile, F.totale AS Dovuto,
               F.Note AS note, F.protocollo AS NumeroFattura, F.data AS DataFattura,
               IFNULL(GetRifFatturaRF(F.IdFattRelativa), F.Note) AS FatturaRif,
               FO.ragioneSociale AS RagSocFatt, FO.cognome AS cognomeFatt, FO.nome AS nomeFatt,
               FO.piva AS PIvaFatt, FO.cf AS CodFiscFatt, FO.piva AS IvaCli, FO.cf AS CFCli,
               IB.indirizzo AS IndirizzoFatt, CB.Nome AS DesComune, CB.CAP AS Cap, PB.Sigla AS Sigla,
               FO.ragioneSociale AS RagSocSped, FO.cognome AS cognomeSped, FO.nome AS nomeSped,
               IB.indirizzo AS indSpedizione, CB.Nome AS DesComuneS, CB.CAP AS CapS, PB.Sigla AS provS,
               FO.tel AS TelSped, FO.cell AS CelSped,
               NULL AS CausaleTrasporto, NULL AS AspettoBeni, NULL AS incaricatoTrasporto, NULL AS PortoTrasporto,
               NULL AS TipoDDT, NULL AS DataOraIniTrasp, NULL AS colli, NULL AS peso, NULL AS pesoNetto,
               NULL AS Vettore, NULL AS Annotazioni,
               NULL AS ContributiDes, NULL AS ContributiVal, NULL AS ContributiImporto, NULL AS ContributiTotale,
               NULL AS TotaleRitenuta, NULL AS ImponibileRitenuta, NULL AS RitenutaDes,
               NULL AS IdRegime, NULL AS TestoStampa, NULL AS FlgDocEsenteIva, NULL AS IdValuta
        FROM FatturaAcquisto F
        LEFT JOIN Fornitore FO ON FO.idFornitore = F.idFornitore
        LEFT JOIN IndirizzoFornitore IB ON IB.idIndirizzoFornitore = F.IdIndirizzoSpedizione
        LEFT JOIN Comune CB ON CB.IDComune = IB.idComune
        LEFT JOIN Provincia PB ON PB.IDProvincia = CB.IDProvincia
        WHERE F.idFatturaAcquisto = IdOrdine;
    ELSE
        SELECT O.idOrdine, O.tipologia, O.IdSTFattura,
               O.totale AS TotaleOrdine, O.imposta AS TotaleIva, O.imponibile AS TotaleImponibile, O.Dovuto,
               O.note, O.Protocollo AS NumeroFattura, O.dataOrdine AS DataFattura,
               IFNULL(GetRifFatturaNC(O.idOrdineRelativo), O.note) AS FatturaRif,
               IFNULL(NULLIF(IB.Company, ''), CL.ragioneSociale) AS RagSocFatt,
               IF(IFNULL(IB.Company, '') = '' AND IFNULL(CL.ragioneSociale, '') = '', IFNULL(NULLIF(IB.Cognome, ''), CL.cognome), NULL) AS cognomeFatt,
               IF(IFNULL(IB.Company, '') = '' AND IFNULL(CL.ragioneSociale, '') = '', IFNULL(NULLIF(IB.Nome, ''), CL.nome), NULL) AS nomeFatt,
               IFNULL(NULLIF(IB.PIva, ''), CL.pIva) AS PIvaFatt, IFNULL(NULLIF(IB.CodFis, ''), CL.Cf) AS CodFiscFatt,
               CL.pIva AS IvaCli, CL.Cf AS CFCli, CL.titolo, CL.nome, CL.cognome, CL.ragioneSociale AS RagioneSociale,
               IB.indirizzo AS IndirizzoFatt, CB.Nome AS DesComune, CB.CAP AS Cap, PB.Sigla AS Sigla,
               IFNULL(NULLIF(IS_.Company, ''), IF(IFNULL(IS_.Cognome, '') = '' AND IFNULL(IS_.Nome, '') = '', CL.ragioneSociale, NULL)) AS RagSocSped,
               IS_.Cognome AS cognomeSped, IS_.Nome AS nomeSped,
               IS_.indirizzo AS indSpedizione, CS.Nome AS DesComuneS, CS.CAP AS CapS, PS.Sigla AS provS,
               IS_.Tel AS TelSped, IS_.Cel AS CelSped,
               CT.DesCauTras AS CausaleTrasporto, AB.DesAspBeni AS AspettoBeni, IT.DesIncTras AS incaricatoTrasporto,
               PT.DesPorto AS PortoTrasporto, TD.DesTipoDdt AS TipoDDT, O.DataOraIniTrasp, O.colli, O.peso, O.pesoNetto,
               V.nome AS Vettore, O.Annotazioni,
               O.ContributiDes, O.ContributiVal, O.ContributiImporto, O.ContributiTotale,
               O.TotaleRitenuta, O.ImponibileRitenuta, RT.Descrizione AS RitenutaDes,
               O.IdRegime, RG.TestoStampa, O.FlgDocEsenteIva, O.IdValuta
        FROM Ordine O
        LEFT JOIN Cliente CL ON CL.idCliente = O.idCliente
        LEFT JOIN IndirizzoCliente IB ON IB.idIndirizzoCliente = O.idIndirizzoFatturazione
        LEFT JOIN Comune CB ON CB.IDComune = IB.idComune
        LEFT JOIN Provincia PB ON PB.IDProvincia = CB.IDProvincia
        LEFT JOIN IndirizzoCliente IS_ ON IS_.idIndirizzoCliente = O.idIndirizzoSpedizione
        LEFT JOIN Comune CS ON CS.IDComune = IS_.idComune
        LEFT JOIN Provincia PS ON PS.IDProvincia = CS.IDProvincia
        LEFT JOIN Bas_CausaliTrasporto CT ON CT.IdCauTras = O.IdCauTras
        LEFT JOIN Bas_AspettoBeni AB ON AB.IdApsBeni = O.IdApsBeni
        LEFT JOIN Bas_IncaricatoTrasporto IT ON IT.IdIncTras = O.IdIncTras
        LEFT JOIN Bas_PortoTrasporto PT ON PT.IdPorto = O.IdPorto
        LEFT JOIN Bas_TipoDDT TD ON TD.IdTipoddt = O.IdTipoDDT
        LEFT JOIN Vettore V ON V.idVettore = O.idVettore
        LEFT JOIN Bas_Ritenute RT ON RT.IdRitenuta = O.IdRitenuta
        LEFT JOIN Bas_Regimi RG ON RG.IdRegime = O.IdRegime
        WHERE O.idOrdine = IdOrdine;
    END IF;
END $$

-- Lines to print (first result set, every column a layout may name plus DescrizioneProd), the
-- summary by VAT rate (PIva, SubImponibile, SubImposta, FLGFCI, Tipologia) and the discount
-- lines (Nome, lordo). Tipologia 5 prints a return to a supplier.
DROP PROCEDURE IF EXISTS Sel_ProdottiPerStampa $$
CREATE PROCEDURE Sel_ProdottiPerStampa(IN IdTipologia INT, IN IdOrdine BIGINT)
BEGIN
    IF IdTipologia = 5 THEN
        SELECT PF.IdFAProdotto AS IdProdOrdine, PF.idProdotto, PF.nome, P.descrizione AS DescrizioneProd,
               P.riferimento, P.ean, PF.qta, PF.prezzo, NULL AS sconto, PF.iva, M.sigla AS SiglaMisura,
               IFNULL(PF.qta, 1) * PF.prezzo AS Imponibile, IFNULL(PF.qta, 1) * PF.prezzo * (1 + IFNULL(PF.iva, 0) / 100) AS Lordo,
               IFNULL(PF.qta, 1) * PF.prezzo * IFNULL(PF.iva, 0) / 100 AS Imposta, PF.IdTipologiaRow, IFNULL(TP.FlgFCI, 0) AS FLGFCI
        FROM ProdottoFatturaAcquisto PF
        LEFT JOIN Prodotto P ON P.idProdotto = PF.idProdotto
        LEFT JOIN Misura M ON M.IdMisura = P.idMisura
        LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
        WHERE PF.idFatturaAcquisto = IdOrdine
        ORDER BY PF.IdFAProdotto;
        SELECT IFNULL(PF.iva, 0) AS PIva, SUM(IFNULL(PF.qta, 1) * PF.prezzo) AS SubImponibile,
               SUM(IFNULL(PF.qta, 1) * PF.prezzo * IFNULL(PF.iva, 0) / 100) AS SubImposta,
               MAX(IFNULL(TP.FlgFCI, 0)) AS FLGFCI, MAX(I.descrizione) AS Tipologia
        FROM ProdottoFatturaAcquisto PF
        LEFT JOIN Prodotto P ON P.idProdotto = PF.idProdotto
        LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
        LEFT JOIN Iva I ON I.tasso = PF.iva AND I.idIva = (SELECT MIN(I2.idIva) FROM Iva I2 WHERE I2.tasso = PF.iva)
        WHERE PF.idFatturaAcquisto = IdOrdine AND PF.prezzo IS NOT NULL
        GROUP BY IFNULL(PF.iva, 0), IFNULL(TP.FlgFCI, 0)
        ORDER BY PIva DESC;
        SELECT PF.nome AS Nome, IFNULL(PF.qta, 1) * PF.prezzo * (1 + IFNULL(PF.iva, 0) / 100) AS lordo
        FROM ProdottoFatturaAcquisto PF
        WHERE PF.idFatturaAcquisto = IdOrdine AND IFNULL(PF.qta, 1) * PF.prezzo < 0;
    ELSE
        SELECT PO.*, P.descrizione AS DescrizioneProd, P.tipologia AS TipologiaProdotto, IFNULL(TP.FlgFCI, 0) AS FLGFCI,
               IFNULL(PO.Lordo, 0) - IFNULL(PO.Imponibile, 0) AS Imposta
        FROM ProdottoOrdine PO
        LEFT JOIN Prodotto P ON P.idProdotto = PO.idProdotto
        LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
        WHERE PO.idOrdine = IdOrdine
        ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
        DROP TEMPORARY TABLE IF EXISTS gs_docs;
        CREATE TEMPORARY TABLE gs_docs (idOrdine BIGINT PRIMARY KEY);
        INSERT INTO gs_docs VALUES (IdOrdine);
        CALL GS_RigheIvaVendite(0);
        SELECT R.iva AS PIva, SUM(R.imponibile) AS SubImponibile, SUM(R.imposta) AS SubImposta,
               R.FlgFCI AS FLGFCI, MAX(I.descrizione) AS Tipologia
        FROM gs_righe R LEFT JOIN Iva I ON I.idIva = R.idIva
        GROUP BY R.iva, R.FlgFCI
        ORDER BY R.FlgFCI, R.iva DESC;
        SELECT PO.nome AS Nome, PO.Lordo AS lordo
        FROM ProdottoOrdine PO
        WHERE PO.idOrdine = IdOrdine AND PO.Lordo < 0
        ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
        DROP TEMPORARY TABLE IF EXISTS gs_righe;
        DROP TEMPORARY TABLE IF EXISTS gs_docs;
    END IF;
END $$

-- Transport expenses of a document (DesSpese, SpeseConIva) and its lines of expenses outside
-- the VAT field (products whose kind has FlgFCI), which the expense modules list and total.
DROP PROCEDURE IF EXISTS Sel_SpesePerStampa $$
CREATE PROCEDURE Sel_SpesePerStampa(IN IdOrdine BIGINT)
BEGIN
    SELECT S.DesSpese, O.ImportoSpese, I.tasso AS IvaSpese,
           O.ImportoSpese * (1 + IFNULL(I.tasso, 0) / 100) AS SpeseConIva
    FROM Ordine O
    INNER JOIN Bas_Spese S ON S.IdSpese = O.IdSpese
    LEFT JOIN Iva I ON I.idIva = O.IdIvaSpese
    WHERE O.idOrdine = IdOrdine AND IFNULL(O.ImportoSpese, 0) <> 0;
    SELECT PO.*, P.descrizione AS DescrizioneProd
    FROM ProdottoOrdine PO
    INNER JOIN Prodotto P ON P.idProdotto = PO.idProdotto
    INNER JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
    WHERE PO.idOrdine = IdOrdine AND TP.FlgFCI = 1
    ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
END $$

-- Payments of a document: date, amount, method (nome) and its description.
DROP PROCEDURE IF EXISTS Sel_PagamentiPerStampa $$
CREATE PROCEDURE Sel_PagamentiPerStampa(IN IdOrdine BIGINT)
BEGIN
    SELECT PG.idPagamento, PG.data, PG.importo, TP.nome, TP.descrizione, PG.note, PG.saldato, PG.FlgAcconto
    FROM Pagamento PG
    LEFT JOIN TipoPagamento TP ON TP.idTipoPagamento = PG.idTipoPagamento
    WHERE PG.idOrdine = IdOrdine
    ORDER BY PG.data, PG.idPagamento;
END $$

-- The extra fields of a document (a serialized set), when it has any.
DROP PROCEDURE IF EXISTS Sel_OtherFields $$
CREATE PROCEDURE Sel_OtherFields(IN IdOrdine BIGINT)
BEGIN
    SELECT O.idOrdine, O.OtherFields FROM Ordine O
    WHERE O.idOrdine = IdOrdine AND IFNULL(O.OtherFields, '') <> '';
END $$

-- The elements of a print layout: the layout asked for, or with idLayout 0 the default layout
-- of the document type (and invoice sub-type).
DROP PROCEDURE IF EXISTS Sel_LayoutStampa $$
CREATE PROCEDURE Sel_LayoutStampa(IN idLayout INT, IN IdTipologia INT, IN idTipoFattura INT)
BEGIN
    DECLARE v_layout INT DEFAULT idLayout;
    IF IFNULL(v_layout, 0) = 0 THEN
        SELECT B.IdLayout INTO v_layout FROM Bas_LayoutStampa B
        WHERE B.IdTipoDoc = IdTipologia AND B.flgPredefinito = 1
          AND (IFNULL(B.IdTipoFattura, 0) = IFNULL(idTipoFattura, 0) OR B.IdTipoFattura IS NULL OR IFNULL(idTipoFattura, 0) = 0)
        ORDER BY (IFNULL(B.IdTipoFattura, 0) = IFNULL(idTipoFattura, 0)) DESC, B.IdLayout
        LIMIT 1;
    END IF;
    SELECT D.* FROM Dat_LayoutStampa D
    WHERE D.IdLayout = v_layout
    ORDER BY D.IdModulo, D.ColumnItem, D.IdLayoutStampa;
END $$

-- Rental contract of an order (StampaContrattoDaLayout): 0 contract, 1 customer, 2 drivers,
-- 3 vehicle, 4 extras, 5 payments. The order's first product line is the vehicle, the other
-- lines are the extras; the customer is the only driver. With a substitute car (IdAutoSost)
-- the contract it replaces is ContrattoOLD.
DROP PROCEDURE IF EXISTS GS_ContrattoStampa $$
CREATE PROCEDURE GS_ContrattoStampa(IN IdAutoSost INT, IN IdOrdine BIGINT)
BEGIN
    DECLARE v_riga INT DEFAULT (SELECT MIN(PO.IdProdOrdine) FROM ProdottoOrdine PO WHERE PO.idOrdine = IdOrdine AND PO.idProdotto IS NOT NULL);
    SELECT O.idOrdine,
           IF(IFNULL(IdAutoSost, 0) = 0, IFNULL(O.PrgContratto, O.Protocollo), CONCAT(IFNULL(O.PrgContratto, O.Protocollo), '/', IdAutoSost)) AS Contratto,
           IF(IFNULL(IdAutoSost, 0) = 0, NULL, IFNULL(O.PrgContratto, O.Protocollo)) AS ContrattoOLD,
           O.dataOrdine, O.dataOrdine AS dataritiro, O.DataOraIniTrasp AS dataconsegna,
           CONCAT_WS(' ', IB.indirizzo, CB.Nome) AS luogoritiro, CONCAT_WS(' ', IS_.indirizzo, CS.Nome) AS luogoconsegna,
           O.totale AS Totale, O.note, (SELECT PO.riferimento FROM ProdottoOrdine PO WHERE PO.IdProdOrdine = v_riga) AS targa
    FROM Ordine O
    LEFT JOIN IndirizzoCliente IB ON IB.idIndirizzoCliente = O.idIndirizzoFatturazione
    LEFT JOIN Comune CB ON CB.IDComune = IB.idComune
    LEFT JOIN IndirizzoCliente IS_ ON IS_.idIndirizzoCliente = O.idIndirizzoSpedizione
    LEFT JOIN Comune CS ON CS.IDComune = IS_.idComune
    WHERE O.idOrdine = IdOrdine;
    SELECT CL.ragioneSociale AS ragionesociale, CL.nome, CL.cognome, CL.pIva AS piva, CL.Cf AS cf,
           IB.indirizzo AS Indirizzo, CB.CAP AS Cap, CB.Nome AS citta, PB.Sigla AS sigla, IFNULL(IB.Tel, CL.CelRiferimento) AS tel
    FROM Ordine O
    INNER JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN IndirizzoCliente IB ON IB.idIndirizzoCliente = O.idIndirizzoFatturazione
    LEFT JOIN Comune CB ON CB.IDComune = IB.idComune
    LEFT JOIN Provincia PB ON PB.IDProvincia = CB.IDProvincia
    WHERE O.idOrdine = IdOrdine;
    SELECT CL.nome, CL.cognome, CN.Nome AS natoa, PN.Sigla AS sigla, CL.nascita AS datanasc,
           NULL AS patnum, NULL AS patrilda, NULL AS patrilascio, NULL AS patscadenza,
           IFNULL(CL.CelRiferimento, '') AS telefono
    FROM Ordine O
    INNER JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN Comune CN ON CN.IDComune = CL.IdComuneNasc
    LEFT JOIN Provincia PN ON PN.IDProvincia = CN.IDProvincia
    WHERE O.idOrdine = IdOrdine;
    SELECT PO.nome AS veicolo, PO.riferimento AS targa, PO.idProdotto
    FROM ProdottoOrdine PO WHERE PO.IdProdOrdine = v_riga;
    SELECT PO.nome, IFNULL(PO.Lordo, 0) AS lordo
    FROM ProdottoOrdine PO
    WHERE PO.idOrdine = IdOrdine AND PO.IdProdOrdine <> IFNULL(v_riga, 0)
    ORDER BY PO.NumeroRiga, PO.IdProdOrdine;
    SELECT TP.nome, IFNULL(PG.importo, 0) AS importo, PG.data
    FROM Pagamento PG LEFT JOIN TipoPagamento TP ON TP.idTipoPagamento = PG.idTipoPagamento
    WHERE PG.idOrdine = IdOrdine
    ORDER BY PG.data, PG.idPagamento;
END $$

DROP PROCEDURE IF EXISTS Sel_ContrattoStampa_byID $$
CREATE PROCEDURE Sel_ContrattoStampa_byID(IN IdOrdine BIGINT)
BEGIN
    CALL GS_ContrattoStampa(0, IdOrdine);
END $$

DROP PROCEDURE IF EXISTS Sel_ContrattoAutoSostStampa_byIDAutoOrd $$
CREATE PROCEDURE Sel_ContrattoAutoSostStampa_byIDAutoOrd(IN IdAutoSost INT, IN IdOrdine BIGINT)
BEGIN
    CALL GS_ContrattoStampa(IdAutoSost, IdOrdine);
END $$

-- ---------------------------------------------------------------------------------------------
-- VAT registers and settlement
-- ---------------------------------------------------------------------------------------------

-- Sales documents of a period into the temporary table gs_docs: invoices and credit notes,
-- with p_ricevute = 1 also receipts. p_descr keeps one numbering (NameNumDoc, '' = all),
-- p_segno/p_importo compare the total (p_segno '' = no filter), p_tipologia the customer kind
-- (-1 = all).
DROP PROCEDURE IF EXISTS GS_DocumentiVendita $$
CREATE PROCEDURE GS_DocumentiVendita(IN p_dal DATE, IN p_al DATE, IN p_descr VARCHAR(50), IN p_segno VARCHAR(2),
    IN p_importo DECIMAL(18,4), IN p_tipologia INT, IN p_ricevute TINYINT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS gs_docs;
    CREATE TEMPORARY TABLE gs_docs (idOrdine BIGINT PRIMARY KEY);
    INSERT INTO gs_docs
    SELECT O.idOrdine FROM Ordine O
    LEFT JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN Bas_NumerazioneDocumenti N ON N.IdNumDoc = O.IdNumDoc
    WHERE (O.tipologia IN (1, 2) OR (p_ricevute = 1 AND O.tipologia = 10))
      AND DATE(O.dataOrdine) BETWEEN p_dal AND p_al
      AND (IFNULL(p_descr, '') = '' OR N.NameNumDoc = p_descr)
      AND (IFNULL(p_tipologia, -1) = -1 OR CL.tipologia = p_tipologia)
      AND CASE TRIM(IFNULL(p_segno, ''))
              WHEN '>' THEN IFNULL(O.totale, 0) > p_importo WHEN '>=' THEN IFNULL(O.totale, 0) >= p_importo
              WHEN '=' THEN IFNULL(O.totale, 0) = p_importo WHEN '<' THEN IFNULL(O.totale, 0) < p_importo
              WHEN '<=' THEN IFNULL(O.totale, 0) <= p_importo ELSE TRUE END;
END $$

-- Purchase documents (invoices 4, returns 5) of a period into the temporary table gs_acq with
-- their VAT lines in gs_acqrighe; returns count negative.
DROP PROCEDURE IF EXISTS GS_DocumentiAcquisto $$
CREATE PROCEDURE GS_DocumentiAcquisto(IN p_dal DATE, IN p_al DATE, IN p_segno VARCHAR(2), IN p_importo DECIMAL(18,4))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS gs_acq;
    CREATE TEMPORARY TABLE gs_acq (idFatturaAcquisto BIGINT PRIMARY KEY, segno INT);
    INSERT INTO gs_acq
    SELECT F.idFatturaAcquisto, IF(F.Tipologia = 5, -1, 1) FROM FatturaAcquisto F
    WHERE F.Tipologia IN (4, 5) AND DATE(F.data) BETWEEN p_dal AND p_al
      AND CASE TRIM(IFNULL(p_segno, ''))
              WHEN '>' THEN IFNULL(F.totale, 0) > p_importo WHEN '>=' THEN IFNULL(F.totale, 0) >= p_importo
              WHEN '=' THEN IFNULL(F.totale, 0) = p_importo WHEN '<' THEN IFNULL(F.totale, 0) < p_importo
              WHEN '<=' THEN IFNULL(F.totale, 0) <= p_importo ELSE TRUE END;
    DROP TEMPORARY TABLE IF EXISTS gs_acqrighe;
    CREATE TEMPORARY TABLE gs_acqrighe (idFatturaAcquisto BIGINT, idContoSpese INT, iva DECIMAL(6,2),
        imponibile DECIMAL(18,4), imposta DECIMAL(18,4));
    INSERT INTO gs_acqrighe
    SELECT PF.idFatturaAcquisto, IFNULL(PF.IdContoSpese, 0), IFNULL(PF.iva, 0),
           IFNULL(PF.qta, 1) * PF.prezzo * A.segno, IFNULL(PF.qta, 1) * PF.prezzo * IFNULL(PF.iva, 0) / 100 * A.segno
    FROM gs_acq A INNER JOIN ProdottoFatturaAcquisto PF ON PF.idFatturaAcquisto = A.idFatturaAcquisto
    WHERE PF.prezzo IS NOT NULL;
END $$

-- Sales VAT register (StampaRegIvaVendite): 0 documents, 1 their lines by rate, 2 their
-- totals, 3 the summary by rate with the grand totals (ImpTot, IvaTot).
DROP PROCEDURE IF EXISTS Sel_Lista_Documenti_RegistroIvaVendite $$
CREATE PROCEDURE Sel_Lista_Documenti_RegistroIvaVendite(IN Partizione INT, IN Anno INT, IN Descr VARCHAR(50),
    IN Segno VARCHAR(2), IN Importo DECIMAL(18,4), IN Tipologia INT)
BEGIN
    DECLARE v_ini, v_fine VARCHAR(50);
    SELECT P.IniPeriodo, P.FinePeriodo INTO v_ini, v_fine FROM Bas_PartizioneLiquidazioneIVA P WHERE P.IdPartLiqIva = Partizione;
    CALL GS_DocumentiVendita(GS_DataPeriodo(v_ini, Anno, 0), GS_DataPeriodo(v_fine, Anno, 1), Descr, Segno, Importo, Tipologia, 0);
    CALL GS_RigheIvaVendite(1);
    SELECT O.idOrdine, O.Protocollo AS numerof, O.dataOrdine AS dataf, TD.DesTipoDoc AS tipof,
           GS_Nominativo(CL.ragioneSociale, CL.cognome, CL.nome) AS contropartef,
           IFNULL(O.totale, 0) * IF(O.tipologia = 2, -1, 1) AS totalef, IFNULL(O.imposta, 0) * IF(O.tipologia = 2, -1, 1) AS impostaf
    FROM gs_docs D INNER JOIN Ordine O ON O.idOrdine = D.idOrdine
    LEFT JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = O.tipologia
    ORDER BY O.dataOrdine, O.numero, O.idOrdine;
    SELECT R.idOrdine, R.iva, ROUND(SUM(R.lordo), 2) AS importo, ROUND(SUM(R.imponibile), 2) AS imponibile, ROUND(SUM(R.imposta), 2) AS imposta
    FROM gs_righe R GROUP BY R.idOrdine, R.iva ORDER BY R.idOrdine, R.iva DESC;
    SELECT D.idOrdine, ROUND(IFNULL(SUM(R.lordo), 0), 2) AS importotot, ROUND(IFNULL(SUM(R.imponibile), 0), 2) AS imponibiletot,
           ROUND(IFNULL(SUM(R.imposta), 0), 2) AS impostatot
    FROM gs_docs D LEFT JOIN gs_righe R ON R.idOrdine = D.idOrdine GROUP BY D.idOrdine;
    SELECT X.iva, X.nome, X.imponibilesub, X.impostasub,
           SUM(X.imponibilesub) OVER () AS ImpTot, SUM(X.impostasub) OVER () AS IvaTot
    FROM (SELECT R.iva, MAX(I.nome) AS nome, ROUND(SUM(R.imponibile), 2) AS imponibilesub, ROUND(SUM(R.imposta), 2) AS impostasub
          FROM gs_righe R LEFT JOIN Iva I ON I.idIva = R.idIva GROUP BY R.iva) X
    ORDER BY X.iva DESC;
    DROP TEMPORARY TABLE IF EXISTS gs_righe;
    DROP TEMPORARY TABLE IF EXISTS gs_docs;
END $$

-- Purchase VAT register (StampaRegIvaAcq), in the same four result sets.
DROP PROCEDURE IF EXISTS Sel_Lista_Documenti_RegistroIvaAcq $$
CREATE PROCEDURE Sel_Lista_Documenti_RegistroIvaAcq(IN Partizione INT, IN Anno INT, IN Segno VARCHAR(2), IN Importo DECIMAL(18,4))
BEGIN
    DECLARE v_ini, v_fine VARCHAR(50);
    SELECT P.IniPeriodo, P.FinePeriodo INTO v_ini, v_fine FROM Bas_PartizioneLiquidazioneIVA P WHERE P.IdPartLiqIva = Partizione;
    CALL GS_DocumentiAcquisto(GS_DataPeriodo(v_ini, Anno, 0), GS_DataPeriodo(v_fine, Anno, 1), Segno, Importo);
    SELECT F.idFatturaAcquisto AS IdFatturaAcquisto, IFNULL(F.protocollo, F.Progressivo) AS numerof, F.data AS dataf,
           CONCAT(IFNULL(TD.DesTipoDoc, ''), ' ', IFNULL(F.numero, '')) AS tipof,
           GS_Nominativo(FO.ragioneSociale, FO.cognome, FO.nome) AS contropartef,
           IFNULL(F.totale, 0) * A.segno AS totalef, IFNULL(F.imposte, 0) * A.segno AS impostaf
    FROM gs_acq A INNER JOIN FatturaAcquisto F ON F.idFatturaAcquisto = A.idFatturaAcquisto
    LEFT JOIN Fornitore FO ON FO.idFornitore = F.idFornitore
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = F.Tipologia
    ORDER BY F.data, F.Progressivo, F.idFatturaAcquisto;
    SELECT R.idFatturaAcquisto AS IdFatturaAcquisto, R.iva, ROUND(SUM(R.imponibile + R.imposta), 2) AS importo,
           ROUND(SUM(R.imponibile), 2) AS imponibile, ROUND(SUM(R.imposta), 2) AS imposta
    FROM gs_acqrighe R GROUP BY R.idFatturaAcquisto, R.iva ORDER BY R.idFatturaAcquisto, R.iva DESC;
    SELECT A.idFatturaAcquisto AS IdFatturaAcquisto, ROUND(IFNULL(SUM(R.imponibile + R.imposta), 0), 2) AS importotot,
           ROUND(IFNULL(SUM(R.imponibile), 0), 2) AS imponibiletot, ROUND(IFNULL(SUM(R.imposta), 0), 2) AS impostatot
    FROM gs_acq A LEFT JOIN gs_acqrighe R ON R.idFatturaAcquisto = A.idFatturaAcquisto GROUP BY A.idFatturaAcquisto;
    SELECT X.iva, X.nome, X.imponibilesub, X.impostasub,
           SUM(X.imponibilesub) OVER () AS ImpTot, SUM(X.impostasub) OVER () AS IvaTot
    FROM (SELECT R.iva, (SELECT I.nome FROM Iva I WHERE I.tasso = R.iva ORDER BY I.predefinito DESC, I.idIva LIMIT 1) AS nome,
                 ROUND(SUM(R.imponibile), 2) AS imponibilesub, ROUND(SUM(R.imposta), 2) AS impostasub
          FROM gs_acqrighe R GROUP BY R.iva) X
    ORDER BY X.iva DESC;
    DROP TEMPORARY TABLE IF EXISTS gs_acqrighe;
    DROP TEMPORARY TABLE IF EXISTS gs_acq;
END $$

-- Purchases by expense account (StampaRegistriSpese): 0 documents (with the grand taxable
-- total ImponibileTotalef), 1 their lines by account, 2 the totals by account.
DROP PROCEDURE IF EXISTS Sel_Lista_Documenti_RegistroIvaAcq_PerConto $$
CREATE PROCEDURE Sel_Lista_Documenti_RegistroIvaAcq_PerConto(IN dataDal DATETIME, IN dataAl DATETIME)
BEGIN
    CALL GS_DocumentiAcquisto(DATE(dataDal), DATE(dataAl), '', 0);
    SELECT F.idFatturaAcquisto AS IdFatturaAcquisto, IFNULL(F.protocollo, F.Progressivo) AS numerof, F.data AS dataf,
           CONCAT(IFNULL(TD.DesTipoDoc, ''), ' ', IFNULL(F.numero, '')) AS tipof,
           GS_Nominativo(FO.ragioneSociale, FO.cognome, FO.nome) AS contropartef,
           IFNULL(F.totale, 0) * A.segno AS totalef, IFNULL(F.imposte, 0) * A.segno AS impostaf,
           SUM((IFNULL(F.totale, 0) - IFNULL(F.imposte, 0)) * A.segno) OVER () AS ImponibileTotalef
    FROM gs_acq A INNER JOIN FatturaAcquisto F ON F.idFatturaAcquisto = A.idFatturaAcquisto
    LEFT JOIN Fornitore FO ON FO.idFornitore = F.idFornitore
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = F.Tipologia
    ORDER BY F.data, F.Progressivo, F.idFatturaAcquisto;
    SELECT R.idFatturaAcquisto AS IdFatturaAcquisto, R.idContoSpese, CS.DesContoSpese AS contospese,
           ROUND(SUM(R.imponibile), 2) AS imponibile, IFNULL(F.protocollo, F.Progressivo) AS numerof, F.data AS dataf,
           CONCAT(IFNULL(TD.DesTipoDoc, ''), ' ', IFNULL(F.numero, '')) AS tipof,
           GS_Nominativo(FO.ragioneSociale, FO.cognome, FO.nome) AS controparte
    FROM gs_acqrighe R INNER JOIN FatturaAcquisto F ON F.idFatturaAcquisto = R.idFatturaAcquisto
    LEFT JOIN Fornitore FO ON FO.idFornitore = F.idFornitore
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = F.Tipologia
    LEFT JOIN Bas_ContoSpese CS ON CS.IdContoSpese = R.idContoSpese
    GROUP BY R.idFatturaAcquisto, R.idContoSpese
    ORDER BY F.data, F.idFatturaAcquisto, R.idContoSpese;
    SELECT R.idContoSpese, MAX(CS.DesContoSpese) AS ContoSpese, ROUND(SUM(R.imponibile), 2) AS imponibiletot
    FROM gs_acqrighe R LEFT JOIN Bas_ContoSpese CS ON CS.IdContoSpese = R.idContoSpese
    GROUP BY R.idContoSpese ORDER BY ContoSpese;
    DROP TEMPORARY TABLE IF EXISTS gs_acqrighe;
    DROP TEMPORARY TABLE IF EXISTS gs_acq;
END $$

-- VAT settlement (FrmProsLiqIVA): 0 sales documents (with receipts), 1 purchase documents,
-- each with the total tax of the set (ImpostaTotale). datdal/datal, when given, replace the
-- period.
DROP PROCEDURE IF EXISTS Sel_Lista_Documenti_LiquidazioneIVA $$
CREATE PROCEDURE Sel_Lista_Documenti_LiquidazioneIVA(IN Partizione INT, IN Anno INT, IN Segno VARCHAR(2),
    IN Importo DECIMAL(18,4), IN Tipologia INT, IN datdal DATETIME, IN datal DATETIME)
BEGIN
    DECLARE v_ini, v_fine VARCHAR(50);
    DECLARE v_dal, v_al DATE;
    IF datdal IS NOT NULL THEN
        SET v_dal = DATE(datdal), v_al = DATE(IFNULL(datal, datdal));
    ELSE
        SELECT P.IniPeriodo, P.FinePeriodo INTO v_ini, v_fine FROM Bas_PartizioneLiquidazioneIVA P WHERE P.IdPartLiqIva = Partizione;
        SET v_dal = GS_DataPeriodo(v_ini, Anno, 0), v_al = GS_DataPeriodo(v_fine, Anno, 1);
    END IF;
    CALL GS_DocumentiVendita(v_dal, v_al, '', Segno, Importo, Tipologia, 1);
    SELECT O.idOrdine, O.tipologia AS idTipologia, O.IdValuta AS idvaluta, O.dataOrdine AS data, O.Protocollo,
           TD.DesTipoDoc AS Tipo,
           GS_Nominativo(CL.ragioneSociale, CL.cognome, CL.nome) AS Controparte,
           IFNULL(O.totale, 0) * IF(O.tipologia = 2, -1, 1) AS totale, IFNULL(O.imposta, 0) * IF(O.tipologia = 2, -1, 1) AS Imposta,
           SUM(IFNULL(O.imposta, 0) * IF(O.tipologia = 2, -1, 1)) OVER () AS ImpostaTotale
    FROM gs_docs D INNER JOIN Ordine O ON O.idOrdine = D.idOrdine
    LEFT JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = O.tipologia
    ORDER BY O.dataOrdine, O.numero, O.idOrdine;
    DROP TEMPORARY TABLE IF EXISTS gs_docs;
    CALL GS_DocumentiAcquisto(v_dal, v_al, Segno, Importo);
    SELECT F.idFatturaAcquisto, F.Tipologia AS idTipologia, F.data, F.numero AS Numero, F.protocollo AS Protocollo,
           TD.DesTipoDoc AS Tipo,
           GS_Nominativo(FO.ragioneSociale, FO.cognome, FO.nome) AS Controparte,
           IFNULL(F.totale, 0) * A.segno AS totale, IFNULL(F.imposte, 0) * A.segno AS Imposta,
           SUM(IFNULL(F.imposte, 0) * A.segno) OVER () AS ImpostaTotale
    FROM gs_acq A INNER JOIN FatturaAcquisto F ON F.idFatturaAcquisto = A.idFatturaAcquisto
    LEFT JOIN Fornitore FO ON FO.idFornitore = F.idFornitore
    LEFT JOIN Bas_TipologiaDocumento TD ON TD.IdTipoDoc = F.Tipologia
    ORDER BY F.data, F.Progressivo, F.idFatturaAcquisto;
    DROP TEMPORARY TABLE IF EXISTS gs_acqrighe;
    DROP TEMPORARY TABLE IF EXISTS gs_acq;
END $$

-- The code of the last export to the accountant (yyyyMMdd followed by a two-digit counter).
DROP PROCEDURE IF EXISTS Sel_DatExportPCH4 $$
CREATE PROCEDURE Sel_DatExportPCH4()
BEGIN
    SELECT O.DataExportPCH4 FROM Ordine O
    WHERE IFNULL(O.DataExportPCH4, '') <> ''
    ORDER BY O.DataExportPCH4 DESC LIMIT 1;
END $$

-- Marks the documents of a group ("5,9,12") as exported with that code.
DROP PROCEDURE IF EXISTS Update_FattureEsportatePCH4 $$
CREATE PROCEDURE Update_FattureEsportatePCH4(IN gruppo TEXT, IN dataprog VARCHAR(50))
BEGIN
    UPDATE Ordine SET DataExportPCH4 = dataprog
    WHERE FIND_IN_SET(idOrdine, REPLACE(IFNULL(gruppo, ''), ' ', '')) > 0;
END $$

-- Stock of every product that moves stock, at the end of day "fine", with its value at cost.
DROP PROCEDURE IF EXISTS joinGiacenze $$
CREATE PROCEDURE joinGiacenze(IN fine DATETIME)
BEGIN
    SELECT P.idProdotto, P.nome, P.riferimento, M.sigla,
           IFNULL(SUM(IF(MM.segno, 1, -1) * IFNULL(MM.qta, 0)), 0) AS giacenza,
           IFNULL(SUM(IF(MM.segno, 1, -1) * IFNULL(MM.qta, 0)), 0) * IFNULL(P.CostoAcquisto, 0) AS Valore
    FROM Prodotto P
    LEFT JOIN Misura M ON M.IdMisura = P.idMisura
    LEFT JOIN Bas_TipologiaProdotti TP ON TP.IdTipoProd = P.tipologia
    LEFT JOIN MovimentoMagazzino MM ON MM.idProdotto = P.idProdotto AND DATE(MM.data) <= DATE(fine)
    WHERE IFNULL(TP.FlgMovMagazzino, 1) = 1 OR MM.idMovimento IS NOT NULL
    GROUP BY P.idProdotto, P.nome, P.riferimento, M.sigla, P.CostoAcquisto
    ORDER BY P.nome;
END $$

-- ---------------------------------------------------------------------------------------------
-- E-invoice (001 FEImplementation, DAL)
-- ---------------------------------------------------------------------------------------------

-- Seller data from the company settings (Impostazioni) and the send sequence: the file name
-- already given to this invoice, or the next free number.
DROP PROCEDURE IF EXISTS FE_DatiCedentePrestatore $$
CREATE PROCEDURE FE_DatiCedentePrestatore(IN ID BIGINT)
BEGIN
    DECLARE v_key INT DEFAULT ID;
    DECLARE v_prog VARCHAR(255) DEFAULT (SELECT S.FileName FROM FE_StatoFatture S WHERE S.IdFattura = ID AND IFNULL(S.FileName, '') <> '');
    IF v_prog IS NULL THEN
        SET v_prog = LPAD(IFNULL((SELECT MAX(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(S.FileName, '_', -1), '.', 1) AS UNSIGNED))
                                  FROM FE_StatoFatture S WHERE IFNULL(S.FileName, '') <> ''), 0) + 1, 5, '0');
    END IF;
    SELECT v_key AS keyvalue, v_prog AS ProgressivoInvio, 'IT' AS IdPaese,
           IFNULL((SELECT valore FROM Impostazioni WHERE chiave = 'codFiscale'), '') AS IdTrasmittente,
           (SELECT valore FROM Impostazioni WHERE chiave = 'pIva') AS IdIvaCedentePrestatore,
           (SELECT valore FROM Impostazioni WHERE chiave = 'denominazione') AS Denominazione,
           (SELECT valore FROM Impostazioni WHERE chiave = 'RIRegimeFiscale') AS RegimeFiscale,
           (SELECT valore FROM Impostazioni WHERE chiave = 'indirizzo') AS Indirizzo,
           (SELECT valore FROM Impostazioni WHERE chiave = 'cap') AS Cap,
           (SELECT valore FROM Impostazioni WHERE chiave = 'citta') AS Comune,
           (SELECT valore FROM Impostazioni WHERE chiave = 'provincia') AS Provincia,
           'IT' AS Nazione,
           (SELECT valore FROM Impostazioni WHERE chiave = 'RIProvincia') AS Ufficio,
           (SELECT valore FROM Impostazioni WHERE chiave = 'RINumeroREA') AS NumeroRea,
           CAST(IFNULL((SELECT NULLIF(REPLACE(valore, ',', '.'), '') FROM Impostazioni WHERE chiave = 'RICapitaleSociale'), 0) AS DECIMAL(18,2)) AS CapitaleSociale,
           (SELECT valore FROM Impostazioni WHERE chiave = 'RINumeroSoci') AS SocioUnico,
           (SELECT valore FROM Impostazioni WHERE chiave = 'RIStatoLiquidazione') AS StatoLiquidazione;
END $$

-- Buyer and document data of a sales document. TipoDocumento: TD04 credit note, TD02 advance
-- invoice, TD24 deferred invoice, TD01 otherwise.
DROP PROCEDURE IF EXISTS FE_DatiCessionarioCommittente $$
CREATE PROCEDURE FE_DatiCessionarioCommittente(IN ID BIGINT)
BEGIN
    SELECT O.idOrdine, IFNULL(O.dataOrdine, CURRENT_DATE) AS dataOrdine, O.numero,
           CL.FECodIdentificativoDestinatario, CL.pec AS Pec, CL.FEFlgViaPec,
           IFNULL(NULLIF(IB.CodFis, ''), CL.Cf) AS IdFiscaleIVACodiceFiscale,
           IFNULL(NULLIF(IB.PIva, ''), CL.pIva) AS IdFiscaleIVAIdCodice,
           IFNULL(N.SiglaNazione, 'IT') AS IdFiscaleIVAIdPaese,
           NULLIF(IFNULL(NULLIF(CL.ragioneSociale, ''), IB.Company), '') AS CessionarioCommittenteRagioneSociale,
           IF(IFNULL(CL.ragioneSociale, '') = '' AND IFNULL(IB.Company, '') = '', CL.cognome, NULL) AS CessionarioCommittenteCognome,
           IF(IFNULL(CL.ragioneSociale, '') = '' AND IFNULL(IB.Company, '') = '', CL.nome, NULL) AS CessionarioCommittenteNome,
           IFNULL(N.SiglaNazione, 'IT') AS CessionarioCommittenteSiglaNazione,
           IB.indirizzo AS CessionarioCommittenteIndirizzo, C.CAP AS CessionarioCommittenteCap,
           PR.Sigla AS CessionarioCommittenteSiglaProvincia, C.Nome AS CessionarioCommittenteComune,
           CASE WHEN O.tipologia = 2 THEN 'TD04' WHEN O.IdSTFattura = 4 THEN 'TD02' WHEN O.IdSTFattura = 3 THEN 'TD24' ELSE 'TD01' END AS TipoDocumento,
           IFNULL(O.Protocollo, CAST(O.numero AS CHAR)) AS NumeroDocumento,
           'EUR' AS Valuta,
           IFNULL(O.totale, 0) AS ImportoTotaleDocumento, O.FlgBolloVirtuale
    FROM Ordine O
    LEFT JOIN Cliente CL ON CL.idCliente = O.idCliente
    LEFT JOIN IndirizzoCliente IB ON IB.idIndirizzoCliente = O.idIndirizzoFatturazione
    LEFT JOIN Comune C ON C.IDComune = IB.idComune
    LEFT JOIN Provincia PR ON PR.IDProvincia = C.IDProvincia
    LEFT JOIN Bas_Nazioni N ON N.IdNazione = IFNULL(IB.IdNazione, CL.IdNazione)
    WHERE O.idOrdine = ID;
END $$

-- The priced lines of a sales document, then its transport expenses and contributions as
-- lines of their own, so that the lines add up to the summary by rate.
DROP PROCEDURE IF EXISTS FE_DatiDettagioLinea $$
CREATE PROCEDURE FE_DatiDettagioLinea(IN ID BIGINT)
BEGIN
    SELECT PO.IdProdOrdine, PO.idOrdine, CAST(NULL AS CHAR(2)) AS CodTipoCessionePrestazione,
           IFNULL(PO.nome, '') AS Descrizione, IFNULL(PO.qta, 0) AS Quantita, PO.SiglaMisura AS UnitaMisura,
           IFNULL(PO.prezzo, IFNULL(PO.Imponibile, 0)) AS PrezzoUnitario, IFNULL(PO.sconto, 0) AS sconto, 0 AS ImportoSconto,
           IFNULL(PO.Imponibile, IFNULL(PO.qta, 1) * PO.prezzo * (1 - IFNULL(PO.sconto, 0) / 100)) AS PrezzoTotale,
           IFNULL(PO.iva, 0) AS AliquotaIva, I.Natura, I.RiferimentoNormativo
    FROM ProdottoOrdine PO
    LEFT JOIN Iva I ON I.idIva = PO.IdIva
    WHERE PO.idOrdine = ID AND (PO.prezzo IS NOT NULL OR PO.Imponibile IS NOT NULL)
    UNION ALL
    SELECT 0, O.idOrdine, NULL, IFNULL(S.DesSpese, 'Spese'), 1, NULL, O.ImportoSpese, 0, 0, O.ImportoSpese,
           IFNULL(I.tasso, 0), I.Natura, I.RiferimentoNormativo
    FROM Ordine O LEFT JOIN Bas_Spese S ON S.IdSpese = O.IdSpese LEFT JOIN Iva I ON I.idIva = O.IdIvaSpese
    WHERE O.idOrdine = ID AND IFNULL(O.ImportoSpese, 0) <> 0
    UNION ALL
    SELECT 0, O.idOrdine, NULL, O.ContributiDes, 1, NULL, O.ContributiImporto, 0, 0, O.ContributiImporto,
           IFNULL(I.tasso, 0), I.Natura, I.RiferimentoNormativo
    FROM Ordine O LEFT JOIN Iva I ON I.idIva = O.IdIvaContributi
    WHERE O.idOrdine = ID AND IFNULL(O.ContributiImporto, 0) <> 0 AND IFNULL(O.ContributiDes, '') <> '';
END $$

-- Summary by VAT rate of a sales document.
DROP PROCEDURE IF EXISTS FE_SelDatiRiepilogo $$
CREATE PROCEDURE FE_SelDatiRiepilogo(IN ID BIGINT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS gs_docs;
    CREATE TEMPORARY TABLE gs_docs (idOrdine BIGINT PRIMARY KEY);
    INSERT INTO gs_docs VALUES (ID);
    CALL GS_RigheIvaVendite(0);
    SELECT R.iva AS PIva, SUM(R.imponibile) AS SubImponibile, SUM(R.imposta) AS SubImposta,
           I.Natura, MAX(I.RiferimentoNormativo) AS RiferimentoNormativo, MAX(I.descrizione) AS Tipologia
    FROM gs_righe R LEFT JOIN Iva I ON I.idIva = R.idIva
    GROUP BY R.iva, I.Natura
    ORDER BY R.iva DESC;
    DROP TEMPORARY TABLE IF EXISTS gs_righe;
    DROP TEMPORARY TABLE IF EXISTS gs_docs;
END $$

-- Invoices whose XML is made and not yet sent (IdStatus 0 or 1).
DROP PROCEDURE IF EXISTS FE_EstraiFatture $$
CREATE PROCEDURE FE_EstraiFatture()
BEGIN
    SELECT S.IdFattura, S.BookedFileName, S.ExternalId AS ExternaID, S.FileName
    FROM FE_StatoFatture S WHERE S.IdStatus <= 1 AND IFNULL(S.FileName, '') <> ''
    ORDER BY S.IdFattura;
END $$

-- Invoices sent through the partner whose outcome is still to be checked (IdStatus 3).
DROP PROCEDURE IF EXISTS FE_EstraiPartnerDaControllare $$
CREATE PROCEDURE FE_EstraiPartnerDaControllare()
BEGIN
    SELECT S.IdFattura, S.BookedFileName, S.ExternalId AS ExternaID, S.FileName
    FROM FE_StatoFatture S WHERE S.IdStatus = 3
    ORDER BY S.IdFattura;
END $$

DROP PROCEDURE IF EXISTS FE_RegistraCreazioneFileXml $$
CREATE PROCEDURE FE_RegistraCreazioneFileXml(IN ID BIGINT, IN FileName VARCHAR(255), IN FEStatus VARCHAR(4000), IN IdStatus TINYINT UNSIGNED)
BEGIN
    INSERT INTO FE_StatoFatture (IdFattura, FileName, FEStatus, IdStatus, DataCreazione)
    VALUES (ID, FileName, FEStatus, IdStatus, NOW())
    ON DUPLICATE KEY UPDATE FileName = VALUES(FileName), FEStatus = VALUES(FEStatus), IdStatus = VALUES(IdStatus),
                            DataCreazione = VALUES(DataCreazione), ExternalId = NULL, BookedFileName = NULL, DataInvio = NULL;
END $$

DROP PROCEDURE IF EXISTS FE_UpdateFileXmlInviato $$
CREATE PROCEDURE FE_UpdateFileXmlInviato(IN ID BIGINT, IN FEStatus VARCHAR(4000), IN IdStatus TINYINT UNSIGNED,
    IN ExternalId VARCHAR(255), IN BookedFileName VARCHAR(255))
BEGIN
    UPDATE FE_StatoFatture S
    SET S.FEStatus = FEStatus, S.IdStatus = IdStatus, S.ExternalId = NULLIF(ExternalId, ''),
        S.BookedFileName = NULLIF(BookedFileName, ''), S.DataInvio = NOW()
    WHERE S.IdFattura = ID;
END $$

DROP PROCEDURE IF EXISTS FE_UpdatePartnerStatus $$
CREATE PROCEDURE FE_UpdatePartnerStatus(IN ID BIGINT, IN FEStatus VARCHAR(4000), IN IdStatus TINYINT UNSIGNED)
BEGIN
    UPDATE FE_StatoFatture S SET S.FEStatus = FEStatus, S.IdStatus = IdStatus WHERE S.IdFattura = ID;
END $$

DELIMITER ;
