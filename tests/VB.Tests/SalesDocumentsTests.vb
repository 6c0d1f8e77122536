Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

''' <summary>
''' Sales documents driven through the Fattura form as a user fills it: customer, lines with
''' two VAT rates and a discount, a payment, Salva; then what the database and a reopened form hold.
''' </summary>
Public Class SalesDocumentsTests

    ''' <summary>The company data the wizard writes, a town, a customer with a billing address and three products (22%, 4%, 10%).</summary>
    Private Shared Sub Anagrafiche()
        ' REPLACE INTO overwrites any setting key already present, while the plain INSERTs add
        ' rows; later code refers to the town and customer as id 1 and to the products as ids 1 to
        ' 3, following the order of these inserts. By the VAT ids the tests use, Martello (25) is
        ' on id 1 at 22%, Libro tecnico (40) on id 4 at 4% and Cemento (8.5) on id 2 at 10%.
        TestDb.Esegui(CurrentSession.DbConnection,
            "REPLACE INTO Impostazioni(chiave, valore) VALUES ('denominazione', 'Ferramenta Rossi srl'), ('sottotitolo', ''), ('indirizzo', 'Via Roma 10'), ('citta', 'Milano'), ('cap', '20100'), ('pIva', '01234567890');" &
            "INSERT INTO Comune(Nome, CAP, Attivo, idNazione) VALUES ('Milano', '20100', 1, 1);" &
            "INSERT INTO Cliente(tipologia, FECodIdentificativoDestinatario, nome, cognome, ragioneSociale, email, attivo, IdNazione, pIva, Cf) VALUES (1, '0000000', 'Mario', 'Bianchi', 'Bianchi Costruzioni spa', 'bianchi@cliente.example', 1, 1, '09876543210', '09876543210');" &
            "INSERT INTO IndirizzoCliente(idCliente, indirizzo, idComune, IdNazione, IdTipoIndirizzo, Company, attivo) VALUES (1, 'Via Verdi 5', 1, 1, 1, 'Bianchi Costruzioni spa', 1);" &
            "INSERT INTO Prodotto(nome, riferimento, tipologia, idIva, idMisura, prezzo, sconto, attivo) VALUES ('Martello', 'MART01', 1, 1, 1, 25, 0, 1), ('Libro tecnico', 'LIB01', 1, 4, 1, 40, 0, 1), ('Cemento', 'CEM01', 1, 2, 1, 8.5, 0, 1);")
    End Sub

    Friend Shared Function C(Of T As Control)(f As Form, nome As String) As T
        ' Find searches nested containers too and takes the first match, so a missing name throws
        ' an index error and a control of another type throws an invalid cast.
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>Picks a VAT rate and a product, sets quantity and discount, presses the add-line button.</summary>
    Friend Shared Sub Riga(f As Form, idProdotto As Integer, idIva As Integer, qta As String, sconto As String)
        ' Setting the values programmatically does not raise the combos' user-commit events, so
        ' only handlers tied to value changes run before the add button is pressed.
        Utility.SetDropDownValuePair(C(Of ComboBox)(f, "CboIva"), idIva)
        C(Of ComboBox)(f, "CboProdotto").SelectedValue = CLng(idProdotto)
        ' Quantity and discount are typed with a comma decimal separator, the same format the
        ' form's own totals show.
        C(Of TextBox)(f, "txtQta").Text = qta
        C(Of TextBox)(f, "txtSconto").Text = sconto
        C(Of Button)(f, "cmdSaveProdotti").PerformClick()
    End Sub

    ''' <summary>Opens a new document of the given type, fills it (a DDT has transport data, no payments) and saves it; the messages shown are the given ones; returns its id.</summary>
    Friend Shared Function NuovoDocumento(tipologia As Integer, sottotipo As Integer, ui As TestUi, ParamArray messaggi() As String) As Long
        ' idOrdine 0 opens an empty new document; tipologia and sub-type are set before Show so
        ' the form loads for that kind of document.
        Dim f As New Fattura With {.idOrdine = 0, .tipologia = tipologia, .IdSottoTipoFattura = sottotipo}
        f.Show()
        ' Lets messages queued while the form was showing run before its controls are driven.
        Application.DoEvents()
        C(Of ComboBox)(f, "cboCliente").SelectedValue = 1
        Riga(f, 1, 1, "2,00", "10,00")
        Riga(f, 2, 4, "1,00", "0,00")
        ' The DDT path (tipologia 6) sets a goods-appearance choice and records no payment, so its
        ' total is checked without one.
        If tipologia = 6 Then
            Utility.SetDropDownValuePair(C(Of ComboBox)(f, "CboAspetto"), 2)
        Else
            C(Of TabControl)(f, "tabExtras").SelectedTab = C(Of TabPage)(f, "tabPagamenti")
            ' The payment equals the whole total, so the document is saved as fully paid.
            C(Of TextBox)(f, "txtImportoPagamento").Text = "96,50"
            C(Of CheckBox)(f, "chkSaldato").Checked = True
            C(Of Button)(f, "cmdSavePagamento").PerformClick()
        End If
        ' Worked total: 2 × 25 less 10% gives 45 net, plus 22% VAT makes 54.90; 1 × 40 at 4% makes
        ' 41.60; 54.90 + 41.60 = 96.50. Checking it before Salva keeps a calculation error apart
        ' from a save error.
        Assert.Equal("96,50", C(Of TextBox)(f, "txtTotaleFattura").Text)
        C(Of Button)(f, "cmdSave").PerformClick()
        Application.DoEvents()
        ' The recorded messages must match the expected list exactly, in order, so any extra
        ' warning or confirmation fails the test.
        Assert.Equal(messaggi, ui.Messaggi)
        ' Takes the newest document of that type as the one just saved, which holds while each
        ' test writes its documents one at a time.
        Return CLng(TestDb.Esegui(CurrentSession.DbConnection, "SELECT MAX(idOrdine) FROM Ordine WHERE tipologia = @t", tipologia))
    End Function

    ''' <summary>
    ''' Saves an immediate invoice, checks lines, totals, payment and stock movements, then reopens
    ''' it, adds a line and saves again.
    ''' </summary>
    <Fact>
    Public Sub FatturaImmediata_SalvaRigheIvaPagamentoMagazzino_ERiapre()
        ' The database and the message recorder are scoped to the test by the Using block; the
        ' recorder is built to answer Yes.
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim id = NuovoDocumento(1, 1, ui)
            Dim cn = CurrentSession.DbConnection
            ' Each line stores quantity, price, discount, VAT rate, net and gross (45 → 54.90; 40
            ' → 41.60). The header holds net 85, tax 9.90 + 1.60 = 11.50, total and amount due
            ' 96.50, and number and protocol 1.
            Assert.Equal("2.00,25.0000,10.00,22.00,45.0000,54.9000 | 1.00,40.0000,0.00,4.00,40.0000,41.6000 / 85.0000,11.5000,96.50,96.50,1,1", TestDb.Esegui(cn, "SELECT GROUP_CONCAT(CONCAT_WS(',', qta, prezzo, sconto, iva, Imponibile, Lordo) SEPARATOR ' | ') FROM ProdottoOrdine WHERE idOrdine = @i", id).ToString() & " / " & TestDb.Esegui(cn, "SELECT CONCAT_WS(',', imponibile, imposta, totale, Dovuto, numero, Protocollo) FROM Ordine WHERE idOrdine = @i", id).ToString())
            Assert.Equal("96.5000,1,1", TestDb.Esegui(cn, "SELECT GROUP_CONCAT(CONCAT_WS(',', importo, saldato, idTipoPagamento)) FROM Pagamento"))
            ' Each line yields one stock movement carrying its product and quantity.
            Assert.Equal("1,2.00,0,1|2,1.00,0,1", TestDb.Esegui(cn, "SELECT GROUP_CONCAT(CONCAT_WS(',', idProdotto, qta, segno, idDocumentoVendita) SEPARATOR '|') FROM MovimentoMagazzino"))

            ' Reopening by id loads the saved document instead of starting a new one.
            Dim f As New Fattura With {.idOrdine = CInt(id), .tipologia = 1, .IdSottoTipoFattura = 1}
            f.Show()
            Application.DoEvents()
            Assert.Equal(2, C(Of DataGridView)(f, "dgrProdotti").Rows.Count)
            Assert.Equal("96,50", C(Of TextBox)(f, "txtTotaleFattura").Text)
            Assert.Equal("1", C(Of TextBox)(f, "txtNumeroFattura").Text)
            Riga(f, 1, 1, "1,00", "0,00")
            C(Of Button)(f, "cmdSave").PerformClick()
            ' After the second save the movements, in id order, are the first two followed by one
            ' for the added line with quantity 1.
            Assert.Equal("1,2.00|2,1.00|1,1.00", TestDb.Esegui(cn, "SELECT GROUP_CONCAT(CONCAT_WS(',', idProdotto, qta) ORDER BY idMovimento SEPARATOR '|') FROM MovimentoMagazzino"))
            f.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' A customer order commits its goods; when it is reopened its state can be changed, and saving
    ''' it with state 5 leaves nothing committed.
    ''' </summary>
    <Fact>
    Public Sub OrdineCliente_ImpegnaMerce_ERiapreConStato()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim id = NuovoDocumento(7, 0, ui)
            ' Each order line commits its product's quantity under the order's id.
            Assert.Equal("1,2.00|2,1.00", TestDb.Esegui(CurrentSession.DbConnection, "SELECT GROUP_CONCAT(CONCAT_WS(',', idProdotto, qta) SEPARATOR '|') FROM Dat_ProdottiImpegnati WHERE IdOrdine = @i", id))

            ' Changes every order's regime before reopening, and the next assertion requires that
            ' the form shows no message on load.
            TestDb.Esegui(CurrentSession.DbConnection, "UPDATE Ordine SET IdRegime = 9")
            Dim f As New Fattura With {.idOrdine = CInt(id), .tipologia = 7}
            f.Show()
            Application.DoEvents()
            Assert.Empty(ui.Messaggi)
            Assert.True(C(Of ComboBox)(f, "CboStatoOrdine").Enabled)
            ' Adds a third line, Cemento × 3 at VAT id 2, so the release below must also cover a
            ' line added after the first save.
            Riga(f, 3, 2, "3,00", "0,00")
            Utility.SetDropDownValuePair(C(Of ComboBox)(f, "CboStatoOrdine"), 5)
            C(Of Button)(f, "cmdSave").PerformClick()
            ' The committed-goods table is empty as a whole, old lines and the new one alike.
            Assert.Equal(0L, TestDb.Esegui(CurrentSession.DbConnection, "SELECT COUNT(*) FROM Dat_ProdottiImpegnati"))
            f.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' A document shown modally over another window must, once saved, be closed and disposed with
    ''' the other window usable again.
    ''' </summary>
    <Fact>
    Public Sub Salva_DocumentoApertoDalMenu_RiabilitaLaFinestraPrincipale()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            ' Stands in for the main window that ShowDialog disables while the document is open.
            Dim principale As New Form
            principale.Show()
            Dim f As New Fattura With {.idOrdine = 0, .tipologia = 3}
            ' ShowDialog blocks the test, so the form is driven from a timer tick that runs inside
            ' the dialog's message loop.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' Stopping first makes the handler run once even if the save
                                   ' takes longer than the interval.
                                   t.Stop()
                                   C(Of ComboBox)(f, "cboCliente").SelectedValue = 1
                                   Riga(f, 1, 1, "1,00", "0,00")
                                   C(Of Button)(f, "cmdSave").PerformClick()
                               End Sub
            t.Start()
            f.ShowDialog()
            t.Dispose()
            ' WinForms does not dispose a form closed after ShowDialog by itself, so IsDisposed
            ' shows that the save path disposes it.
            Assert.True(f.IsDisposed)
            Assert.True(principale.Enabled)
            principale.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' A quote converted through the menu's first item becomes an invoice in place and gets number
    ''' 1.
    ''' </summary>
    <Fact>
    Public Sub Preventivo_EmettiFattura_DiventaFatturaNumerata()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim id = NuovoDocumento(3, 0, ui)
            Dim f As New Fattura With {.idOrdine = CInt(id), .tipologia = 3}
            f.Show()
            Application.DoEvents()
            Assert.Equal("Fattura", f.MenuNuovo.MenuItems(0).Text)
            ' The conversion changes the open document; the save that follows writes it over the
            ' same idOrdine, as the query below shows.
            f.MenuNuovo.MenuItems(0).PerformClick()
            C(Of Button)(f, "cmdSave").PerformClick()
            Assert.Empty(ui.Messaggi)
            Assert.Equal("1,1,1,96.50", TestDb.Esegui(CurrentSession.DbConnection, "SELECT CONCAT_WS(',', tipologia, IdSTFattura, numero, totale) FROM Ordine WHERE idOrdine = @i", id))
        End Using
    End Sub

    ''' <summary>Opens the saved document, picks the "Emetti" item and saves the document it opens
    ''' (a dialog, driven by a timer) as it opens.</summary>
    Friend Shared Function Emetti(id As Long, tipologia As Integer, voce As String) As Long
        ' The source document is opened non-modally, so the menu click below is the call that
        ' blocks.
        Dim f As New Fattura With {.idOrdine = CInt(id), .tipologia = tipologia}
        f.Show()
        Application.DoEvents()
        ' Polls every 100 ms for a second visible Fattura, which is the document opened by the
        ' menu item. Ticks that find none return and keep polling, and the first that finds one
        ' stops the timer and saves it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim nuovo = Application.OpenForms.OfType(Of Fattura).FirstOrDefault(Function(x) x IsNot f AndAlso x.Visible)
                               If nuovo Is Nothing Then Return
                               t.Stop()
                               C(Of Button)(nuovo, "cmdSave").PerformClick()
                               ' Disposes the new document only when saving has not already done
                               ' so.
                               If Not nuovo.IsDisposed Then nuovo.Dispose()
                           End Sub
        t.Start()
        ' Single demands exactly one menu item with that text and throws otherwise. The click
        ' returns after the opened document closes, that is after the timer has saved it.
        f.MenuNuovo.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = voce).PerformClick()
        t.Dispose()
        ' Takes the newest document of any type as the one just issued.
        Return CLng(TestDb.Esegui(CurrentSession.DbConnection, "SELECT MAX(idOrdine) FROM Ordine"))
    End Function

    ''' <summary>
    ''' Invoicing an order links each invoice line to its order line, concludes the order, releases
    ''' its committed goods and locks the order's state.
    ''' </summary>
    <Fact>
    Public Sub Ordine_EmettiFattura_CollegaRigheEBloccaStato()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim ordine = NuovoDocumento(7, 0, ui)
            ' The order's first line commits 2 units of product 1.
            Assert.Equal(2D, New ClsProdotto(1).Impegnati)
            Dim fattura = Emetti(ordine, 7, "Fattura")
            Assert.Empty(ui.Messaggi)
            Assert.Equal(0D, New ClsProdotto(1).Impegnati) ' the concluded order commits nothing
            Dim cn = CurrentSession.DbConnection
            Assert.Equal("1,1,96.50", TestDb.Esegui(cn, "SELECT CONCAT_WS(',', tipologia, IdSTFattura, totale) FROM Ordine WHERE idOrdine = @f", fattura))
            ' Both invoice lines point through IdProdOrdineCollegato to lines of the source order.
            Assert.Equal(2L, CLng(TestDb.Esegui(cn, "SELECT COUNT(*) FROM ProdottoOrdine F JOIN ProdottoOrdine O ON O.IdProdOrdine = F.IdProdOrdineCollegato WHERE F.idOrdine = @f AND O.idOrdine = @o", fattura, ordine)))
            Assert.Equal(4, CInt(TestDb.Esegui(cn, "SELECT IdStatoOrdine FROM Ordine WHERE idOrdine = @o", ordine))) ' Concluso

            Dim f As New Fattura With {.idOrdine = CInt(ordine), .tipologia = 7}
            f.Show()
            Application.DoEvents()
            ' A concluded order shows its state combo disabled.
            Assert.False(C(Of ComboBox)(f, "CboStatoOrdine").Enabled)
            f.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Issuing a receipt from an order creates a document of tipologia 10 with number 1 and the
    ''' same total.
    ''' </summary>
    <Fact>
    Public Sub Ordine_EmettiRicevutaFiscale()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim ricevuta = Emetti(NuovoDocumento(7, 0, ui), 7, "Ricevuta Fiscale")
            Assert.Empty(ui.Messaggi)
            Assert.Equal("10,1,96.50", TestDb.Esegui(CurrentSession.DbConnection, "SELECT CONCAT_WS(',', tipologia, numero, totale) FROM Ordine WHERE idOrdine = @r", ricevuta))
        End Using
    End Sub

    ''' <summary>
    ''' A credit note made from a saved invoice refers to it and copies its lines and total.
    ''' </summary>
    <Fact>
    Public Sub NotaDiCredito_DaFatturaSalvata_RiferisceLaFattura()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim fattura = NuovoDocumento(1, 1, ui)
            Dim f As New Fattura With {.idOrdine = CInt(fattura), .tipologia = 1, .IdSottoTipoFattura = 1}
            f.Show()
            Application.DoEvents()
            ' The credit note is built in the same form, so the save below writes a new document
            ' rather than the invoice.
            C(Of Button)(f, "btnNotaCredito").PerformClick()
            C(Of Button)(f, "cmdSave").PerformClick()
            Assert.Empty(ui.Messaggi)
            Dim cn = CurrentSession.DbConnection
            Dim nota = CLng(TestDb.Esegui(cn, "SELECT MAX(idOrdine) FROM Ordine"))
            Assert.NotEqual(fattura, nota)
            ' The note is found by idOrdineRelativo pointing at the invoice; it has tipologia 2,
            ' total 96.50 and both lines.
            Assert.Equal("2,96.50,2", TestDb.Esegui(cn, "SELECT CONCAT_WS(',', tipologia, totale, (SELECT COUNT(*) FROM ProdottoOrdine P WHERE P.idOrdine = O.idOrdine)) FROM Ordine O WHERE idOrdine = @n AND idOrdineRelativo = @f", nota, fattura))
            ' The reference text begins with the invoice number and continues with its date, so
            ' only the prefix is compared.
            Assert.StartsWith("rif. fatt. 1 del ", TestDb.Esegui(cn, "SELECT GetRifFatturaNC(@f)", fattura).ToString())
        End Using
    End Sub

    ''' <summary>
    ''' Two DDTs for one customer; a deferred invoice made from the second leaves only the first
    ''' still to invoice.
    ''' </summary>
    <Fact>
    Public Sub DDT_EmettiFatturaDifferita_ElencoDelCliente()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            ' Turns on the DDT option and adds a default carrier and a second customer address of
            ' address type 2, which the DDT path of the form uses.
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Impostazioni(chiave, valore) VALUES ('FLGABIDDT', 'True'); INSERT INTO Vettore(nome, predefinito) VALUES ('Corriere Nord', 1);" &
                "INSERT INTO IndirizzoCliente(idCliente, indirizzo, idComune, IdNazione, IdTipoIndirizzo, Company, attivo) VALUES (1, 'Via Cantiere 1', 1, 1, 2, 'Cantiere Bianchi', 1)")
            Dim primo = NuovoDocumento(6, 0, ui)
            Dim ddt = NuovoDocumento(6, 0, ui)
            ' Both DDTs appear in the customer's list of documents still to invoice.
            Assert.Equal(2, ClsOrdini.getListaDocCliente(1, 3, 1).Rows.Count)
            Dim fattura = Emetti(ddt, 6, "Fattura Differita")
            Assert.Empty(ui.Messaggi)
            Dim cn = CurrentSession.DbConnection
            Assert.Equal("1,3,96.50", TestDb.Esegui(cn, "SELECT CONCAT_WS(',', tipologia, IdSTFattura, totale) FROM Ordine WHERE idOrdine = @f", fattura))
            ' Every invoice line carries the second DDT's id, since MIN and MAX are equal to it.
            Assert.Equal(ddt & "," & ddt, TestDb.Esegui(cn, "SELECT CONCAT_WS(',', MIN(IdDDT), MAX(IdDDT)) FROM ProdottoOrdine WHERE idOrdine = @f", fattura))
            ' The single remaining row is the first DDT, keyed as its tipologia and id joined by
            ' "|".
            Assert.Equal("6|" & primo, ClsOrdini.getListaDocCliente(1, 3, 1).Rows.Cast(Of DataRow).Single()("Key"))
        End Using
    End Sub

    ''' <summary>
    ''' Deleting a saved invoice removes its header, lines, payment and stock movements, which
    ''' leaves each table empty.
    ''' </summary>
    <Fact>
    Public Sub EliminaDocumento_TogliePagamentiMovimentiERighe()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim id = NuovoDocumento(1, 1, ui)
            ClsOrdini.DeleteDocAttivo(CInt(id), 1, 1)
            Assert.Equal("0,0,0,0", TestDb.Esegui(CurrentSession.DbConnection, "SELECT CONCAT_WS(',', (SELECT COUNT(*) FROM Ordine), (SELECT COUNT(*) FROM ProdottoOrdine), (SELECT COUNT(*) FROM Pagamento), (SELECT COUNT(*) FROM MovimentoMagazzino))"))
        End Using
    End Sub

    <Fact>
    Public Sub Email_DopoSalva_PdfAzioneEAllegato()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            ' The font resolver is a process-wide setting, so it is set only when no earlier test
            ' has set one.
            If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New LiberationFontResolver()
            ' Attachments go to a folder named after the test database, with a trailing slash
            ' because attachment paths are appended to it below.
            Dim allegati = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome) & "/"
            ' The subject and body hold placeholders that the mail code fills in from the document
            ' and customer.
            TestDb.Esegui(CurrentSession.DbConnection, "UPDATE Bas_AccountEmail SET Server = '127.0.0.1', Email = @e, Oggetto = 'Invio [tipologiadocumento] [numerodocumento]', Testo = 'Gentile [cognome], in allegato [documento].', FlgAbilitaInvio = 1 WHERE IdAccount = 1;" &
                "INSERT INTO Impostazioni(chiave, valore) VALUES ('AllegatiFilePath', @p)", "fatture@rossi.example", allegati)
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' Waits for the mail window that the save opens, presses send
                                   ' once and closes it if sending did not.
                                   Dim mail = Application.OpenForms.OfType(Of FrmMailLayout).FirstOrDefault()
                                   If mail Is Nothing Then Return
                                   t.Stop()
                                   C(Of Button)(mail, "btnInviaMail").PerformClick()
                                   If Not mail.IsDisposed Then mail.Close()
                               End Sub
            t.Start()
            ' The one message expected is the sent-mail notice; any other message fails the
            ' comparison inside NuovoDocumento.
            Dim id = NuovoDocumento(1, 1, ui, "E-mail inviata correttamente.")
            t.Dispose()
            Dim cn = CurrentSession.DbConnection
            ' The document records the customer's address and a send time.
            Assert.Equal("bianchi@cliente.example", TestDb.Esegui(cn, "SELECT EmailCliente FROM Ordine WHERE idOrdine = @i AND DatSendMail IS NOT NULL", id))
            ' Splits the action row on "|": index 0 is the action id, skipped below, and index 5
            ' is the attachment path.
            Dim azione = TestDb.Esegui(cn, "SELECT CONCAT_WS('|', A.IdAzione, A.IdTipoAzione, A.Email, A.OggettoAzione, A.TestoAzione, L.Percorso) FROM Dat_Azioni A JOIN Dat_AllegatiAzione L ON L.IdAzione = A.IdAzione").ToString().Split("|"c)
            ' [tipologiadocumento] [numerodocumento] become "Fattura 1 del" plus today's date,
            ' [cognome] becomes the company name and not the surname, and [documento] becomes "la
            ' fattura".
            Assert.Equal({"2", "bianchi@cliente.example", "Invio Fattura 1 del " & Date.Today.ToString("dd-MM-yyyy"), "Gentile Bianchi Costruzioni spa, in allegato la fattura."}, azione.Skip(1).Take(4))
            ' The stored path uses backslashes; turning them into slashes lets it be appended to
            ' the attachment folder on this platform.
            Assert.Contains("Martello", TestoPdf(allegati & azione(5).Replace("\", "/")))
            IO.Directory.Delete(allegati, True)
        End Using
    End Sub

    ''' <summary>
    ''' Choosing a billing group adds its lines to a new document after a confirmation.
    ''' </summary>
    <Fact>
    Public Sub GruppoFatturazione_CaricatoNelDocumento()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Bas_GruppiFatturazione(DesGruppoFat) VALUES ('Kit cantiere');" &
                "INSERT INTO Bas_GruppiFatturazioneProdotti(IdGruppoFat, idProdotto, qta, prezzo, iva, sconto) VALUES (1, 1, 2, 25, 22, 10), (1, 3, 4, 8.5, 10, NULL)")
            RepoGruppiFatturazione.ResetGruppiFatturazione() ' as FrmGruppiFatturazione does after saving a group
            Dim f As New Fattura With {.idOrdine = 0, .tipologia = 1, .IdSottoTipoFattura = 1}
            f.Show()
            Application.DoEvents()
            C(Of ComboBox)(f, "cboCliente").SelectedValue = 1
            Utility.SetDropDownValuePair(C(Of ComboBox)(f, "CboGruppi"), 1)
            ' Worked totals: 2 × 25 less 10% is 45 at 22% (9.90); 4 × 8.5 with a NULL discount is
            ' 34 at 10% (3.40); net 79.00, VAT 13.30.
            Assert.Equal(2, C(Of DataGridView)(f, "dgrProdotti").Rows.Count)
            Assert.Equal("79,00", C(Of TextBox)(f, "txtTotaleImponibile").Text)
            Assert.Equal("13,30", C(Of TextBox)(f, "txtTotaleIva").Text)
            Assert.Equal({"Sicuro di voler aggiungere il gruppo selezionato?"}, ui.Messaggi)
            f.Dispose()
        End Using
    End Sub

    ''' <summary>A line with no VAT rate is refused; a gross amount typed for a discounted line gives back the unit price and net that the line computes forward.</summary>
    <Fact>
    Public Sub Riga_SenzaIvaRifiutata_DalLordoPrezzoEImponibile()
        ' This recorder is built without an answer, since no confirmation is expected.
        Using db As New TestDb, ui As New TestUi()
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim f As New Fattura With {.idOrdine = 0, .tipologia = 1, .IdSottoTipoFattura = 1}
            f.Show()
            Application.DoEvents()
            ' VAT id -1 leaves no rate selected, so the line is refused and the one message names
            ' the missing VAT field.
            Riga(f, 1, -1, "1,00", "0,00")
            Assert.Empty(C(Of DataGridView)(f, "dgrProdotti").Rows)
            Assert.Contains("- Iva", ui.Messaggi.Single())
            Utility.SetDropDownValuePair(C(Of ComboBox)(f, "CboIva"), 1)
            C(Of TextBox)(f, "txtQta").Text = "2,00"
            C(Of TextBox)(f, "txtSconto").Text = "10,00"
            ' Runs the handler the form attaches to entering the gross box, as focusing it would,
            ' before the gross is typed.
            GetType(Fattura).GetMethod("txt_Lordo_Enter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            C(Of TextBox)(f, "txtLordo").Text = "54,90"
            ' Traced backwards: 54.90 / 1.22 = 45 net; 45 / 0.90 = 50 before the 10% discount; 50
            ' / 2 = 25 unit price.
            Assert.Equal("25,0000 45,0000", C(Of TextBox)(f, "txtPrezzo").Text & " " & C(Of TextBox)(f, "txt_Imponibile").Text)
            f.Dispose()
        End Using
    End Sub

    ''' <summary>Lines added in the form have no bitmap in their delete and withholding cells: one is
    ''' deleted, the other marked for withholding; the document with contributions but no VAT on them
    ''' saves, and saves again once reopened.</summary>
    <Fact>
    Public Sub RigheNuove_EliminaERitenuta_ContributiSenzaIvaRisalvati()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            ' Turns on withholding and a contribution named Cassa at 4%.
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Impostazioni(chiave, valore) VALUES ('FLGRITACCONTO', 'True'), ('ContributiAbilita', 'True'), ('ContributiDes', 'Cassa'), ('ContributiVal', '4,00')")
            Dim f As New Fattura With {.idOrdine = 0, .tipologia = 1, .IdSottoTipoFattura = 1}
            f.Show()
            Application.DoEvents()
            C(Of ComboBox)(f, "cboCliente").SelectedValue = 1
            Riga(f, 1, 1, "2,00", "10,00")
            Riga(f, 2, 4, "1,00", "0,00")
            ' Acts on the second line's cell in column 4. The confirmation asked here is the one
            ' message expected later, and answering Yes deletes the Libro tecnico line.
            FormsTests.Cella(C(Of DataGridView)(f, "dgrProdotti"), 1, 4)
            C(Of CheckBox)(f, "chkRitenuta").Checked = True
            Utility.SetDropDownValuePair(C(Of ComboBox)(f, "Cbo_Ritenuta"), 1)
            ' Acts on the remaining line's withholding cell, column 13, which marks it.
            FormsTests.Cella(C(Of DataGridView)(f, "dgrProdotti"), 0, 13)
            C(Of Button)(f, "cmdSave").PerformClick()
            Dim riaperta As New Fattura With {.idOrdine = CInt(TestDb.Esegui(CurrentSession.DbConnection, "SELECT MAX(idOrdine) FROM Ordine")), .tipologia = 1, .IdSottoTipoFattura = 1}
            riaperta.Show()
            Application.DoEvents()
            ' The reopened document is saved unchanged; the second save must raise no message.
            C(Of Button)(riaperta, "cmdSave").PerformClick()
            Assert.Equal({"Sicuro di voler procedere con la cancellazione?"}, ui.Messaggi)
            ' Worked values: withholding base is the remaining line's 45.00, withholding 9.00 is
            ' 20% of it, contribution 1.80 is 4% of it, and one line is left, flagged.
            Assert.Equal("1,45.0000,9.00,1.80 / 1", TestDb.Esegui(CurrentSession.DbConnection, "SELECT CONCAT_WS(',', FlgRitAcconto, ImponibileRitenuta, TotaleRitenuta, ContributiImporto) FROM Ordine").ToString() & " / " & TestDb.Esegui(CurrentSession.DbConnection, "SELECT GROUP_CONCAT(FlgRitAcconto) FROM ProdottoOrdine").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub ElencoOrdini_NumeroNonNumerico_NessunErrore()
        Using db As New TestDb, ui As New TestUi()
            ClsCurrent.Initialize(1)
            Anagrafiche()
            ' One order with number 1 is inserted directly so that the search has a row to find.
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Ordine(tipologia, numero, Protocollo, dataOrdine, idCliente, IdStatoOrdine, IdValuta, totale) VALUES (7, 1, '1', NOW(), 1, 2, 1, 10)")
            Dim f As New FrmEleOrdini
            f.Show()
            Application.DoEvents()
            ' The non-numeric search runs first; no message may appear, and the numeric search
            ' afterwards must still return the row.
            For Each numero In {"x", "1"}
                C(Of TextBox)(f, "txt_numeroDoc").Text = numero
                C(Of Button)(f, "btn_cerca").PerformClick()
            Next
            Assert.Empty(ui.Messaggi)
            Assert.Equal(1, C(Of ZalmeLia.ZalmeLia)(f, "GsGrid").DGGridView.Rows.Count)
            f.Dispose()
        End Using
    End Sub

    ''' <summary>Prints the invoice as FrmStampa does with the layout it proposes; returns the PDF's text.</summary>
    Friend Shared Function Stampa(db As TestDb, id As Long) As String
        ' As the program's start does (My/ApplicationEvents.vb).
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New LiberationFontResolver()
        ' The form is shown so that it loads and proposes a layout; its settings are then passed
        ' on to the printer object.
        Dim frm As New FrmStampa With {.valuta = "€", .idOrdine = CInt(id), .tipologia = 1, .IdSottoTipoFattura = 1, .nomeFile = "Fattura 1.pdf"}
        frm.Show()
        Dim layout = CType(C(Of ComboBox)(frm, "cbo_LayoutStampa").SelectedItem, PrivateModels.KeyValuePair)
        ' The PDF takes the test database's name, and TestoPdf deletes it after reading.
        Dim pdf = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & ".pdf")
        Dim stampaDoc As New StampaDocumentiDaLayout With {.valuta = frm.valuta}
        stampaDoc.StampaDocumento(frm.idOrdine, frm.tipologia, pdf, Nothing, Nothing, Nothing, CInt(layout.Key), False)
        frm.Dispose()
        Return TestoPdf(pdf)
    End Function

    <Fact>
    Public Sub Stampa_LayoutPredefinito_PdfConClienteRigheTotali()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim testo = Stampa(db, NuovoDocumento(1, 1, ui))
            Assert.Empty(ui.Messaggi)
            ' Worked: 45,00 is the first line's net, 9,90 and 1,60 are the two VAT amounts, and
            ' 85,00, 11,50 and 96,50 are the document totals.
            For Each atteso In {"Bianchi Costruzioni spa", "Martello", "Libro tecnico", "€ 45,00", "€ 9,90", "€ 1,60", "€ 85,00", "€ 11,50", "€ 96,50"}
                Assert.Contains(atteso, testo)
            Next
        End Using
    End Sub

    ''' <summary>A choice in a combo as the user makes it (SelectionChangeCommitted).</summary>
    Friend Shared Sub Scegli(cbo As ComboBox, valore As Integer)
        ' SelectionChangeCommitted is raised only for user changes, so after setting the value the
        ' protected raiser is invoked through reflection.
        Utility.SetDropDownValuePair(cbo, valore)
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cbo, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A label renamed in the layout editor is saved and then appears in a printed invoice.
    ''' </summary>
    <Fact>
    Public Sub GestioneLayout_EtichettaCambiata_NelPdf()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ClsCurrent.Initialize(1)
            Anagrafiche()
            Dim id = NuovoDocumento(1, 1, ui)
            Dim f As New FrmGestioneLayout
            f.Show()
            Application.DoEvents()
            Scegli(C(Of ComboBox)(f, "cboTipoDocumento"), 1) ' Fattura
            Scegli(C(Of ComboBox)(f, "cboLayout"), 1) ' Fattura standard, the one FrmStampa proposes for an immediate invoice
            Dim griglia = C(Of DataGridView)(f, "dgrElementi")
            ' Single demands exactly one row labelled Documento, which fails if the layout has
            ' none or several.
            Dim riga = griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "Documento")
            riga.Cells(1).Value = "Tipo di documento"
            ' An emptied label size takes the style's default, so the total still prints.
            griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) Utility.TryParse(r.Cells(0).Value, 0) = 22).Cells(7).Value = ""
            C(Of Button)(f, "btnSalva").PerformClick()
            f.Dispose()
            Assert.Empty(ui.Messaggi)
            Dim testo = Stampa(db, id)
            Assert.Contains("Tipo di documento", testo)
            Assert.Contains("€ 96,50", testo)
        End Using
    End Sub

    Friend Shared Function TestoPdf(file As String) As String
        ' Needs pdftotext on the PATH; "-layout" keeps the column layout and "-" writes the text
        ' to standard output.
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Output is read fully before waiting for exit, since a child process can block writing to
        ' a full pipe that nobody reads.
        Dim testo = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' The PDF is deleted after reading, so each caller gets its text only once.
        IO.File.Delete(file)
        Return testo
    End Function

End Class
