Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

''' <summary>Purchases, warehouse, payments, VAT settlement and registers, driven through the forms.</summary>
Public Class AcquistiIvaTests

    ''' <summary>
    ''' Runs once, before the class's first test. The check keeps a resolver already set elsewhere
    ''' in the run.
    ''' </summary>
    Shared Sub New()
        ' As the program's start (ApplicationEvents) does.
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New LiberationFontResolver()
    End Sub

    Private Shared Function C(Of T As Control)(f As Control, nome As String) As T
        ' The search covers nested containers too. First throws InvalidOperationException when no
        ' control has the name, and CType throws on the wrong type.
        Return CType(f.Controls.Find(nome, True).First(), T)
    End Function

    ''' <summary>Picks the combo item whose value member is v, as a user's click does.</summary>
    Private Shared Sub Scegli(f As Control, nome As String, v As Object)
        Dim cb = C(Of ComboBox)(f, nome)
        For i = 0 To cb.Items.Count - 1
            ' The value member is looked up by reflection, ignoring case, and compared as text. So
            ' passing the Integer 2026 matches an item whose value is "2026".
            Dim pr = cb.Items(i).GetType().GetProperty(cb.ValueMember, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            ' Setting SelectedIndex raises the combo's change events, so the form reacts as it
            ' would to a pick. The first matching item wins.
            If CStr(pr.GetValue(cb.Items(i))) = CStr(v) Then cb.SelectedIndex = i : Return
        Next
        Throw New ArgumentException(nome & " has no " & CStr(v))
    End Sub

    Friend Shared Sub Chiama(f As Object, metodo As String, ParamArray args() As Object)
        ' Reaches private handlers by name, passing Nothing for unused sender and event arguments.
        ' Exceptions thrown inside arrive wrapped in TargetInvocationException.
        f.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(f, args)
    End Sub

    Private Shared Function TestoPdf(percorso As String) As String
        ' Needs the pdftotext program on the path. -layout keeps each printed row on one line, and
        ' "-" sends the text to standard output.
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & percorso & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading to the end before WaitForExit keeps a full output pipe from blocking the child
        ' process.
        Dim testo = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' Runs of spaces and tabs become one space, so patterns such as "Vite .*22" do not depend
        ' on column widths.
        Return System.Text.RegularExpressions.Regex.Replace(testo, "[ \t]+", " ")
    End Function

    Private Shared Function Q(sql As String, ParamArray valori() As Object) As Object
        ' Runs on the session's own connection, so the forms under test see the same data.
        Return TestDb.Esegui(CurrentSession.DbConnection, sql, valori)
    End Function

    ''' <summary>The company as the first-start wizard saves it, a supplier, two stocked products bought at 22% and 10%, an expense account.</summary>
    Private Shared Sub DatiBase()
        ClsCurrent.Initialize(1)
        ' Each pair splits at its "|", and a pair like "sottotitolo|" stores an empty value.
        ' REPLACE INTO overwrites keys already present.
        For Each k In {"denominazione|Ferramenta Rossi srl", "sottotitolo|", "indirizzo|Via Roma 1", "cap|20100", "citta|Milano", "provincia|MI", "pIva|01234567890", "codFiscale|01234567890", "tel|021234567", "fax|", "email|info@rossi.it"}
            Q("REPLACE INTO Impostazioni (chiave, valore) VALUES (@c, @v)", k.Split("|"c)(0), k.Split("|"c)(1))
        Next
        Q("INSERT INTO Fornitore (idFornitore, ragioneSociale, attivo) VALUES (1, 'Bulloni spa', 1)")
        ' Product 1 costs 1,50 and product 2 costs 12 to buy; the purchase totals asserted below
        ' follow from these costs.
        Q("INSERT INTO Prodotto (idProdotto, nome, tipologia, idIva, IdIvaAcquisto, idMisura, prezzo, CostoAcquisto) VALUES (1, 'Vite', 1, 1, 1, 1, 2, 1.5), (2, 'Libro', 1, 4, 2, 1, 20, 12)")
        Q("INSERT INTO Bas_ContoSpese (IdContoSpese, DesContoSpese) VALUES (1, 'Merci')")
    End Sub

    ''' <summary>Adds a product line through the line editor: product, quantity, expense account.</summary>
    Private Shared Sub Riga(f As Form, idProdotto As Integer, qta As String)
        Scegli(f, "CboProdotto", idProdotto)
        C(Of TextBox)(f, "txtQta").Text = qta
        Scegli(f, "CboContoSpese", 1)
        C(Of Button)(f, "cmdSaveIndirizzi").PerformClick()
    End Sub

    <Fact>
    Public Sub PurchaseInvoiceSavesLinesStockAndPaymentAndIsEdited()
        ' Dialoghi's timer starts at construction and keeps answering dialogs until the Using
        ' block disposes it.
        Using db As New TestDb, ui As New TestUi, d As New Dialoghi
            DatiBase()
            Using home As New Benvenuto ' its "Carica fattura d'acquisto" tile
                ' The tile opens the purchase form modally. Dialoghi records and closes it while
                ' its number box is still empty, hence the trailing "|".
                Chiama(home, "ButtonX5_Click", Nothing, Nothing)
            End Using
            Assert.Equal("Fattura d'Acquisto|", d.Aperti.Single())
            ' 0 asks for a new document. 4 is the Tipologia the seeded invoices carry; returns
            ' carry 5.
            Dim f As New GestionaleSemplice.FatturaAcquisto(0, 4)
            f.Show()
            C(Of TextBox)(f, "txtNumeroFattura").Text = "A/77"
            Scegli(f, "cboNumerazione", 4)
            Riga(f, 1, "10") ' 10 x 1,50 at 22%
            Riga(f, 2, "2")  ' 2 x 12 at 10%
            ' Saving without a supplier must warn and write nothing.
            C(Of Button)(f, "cmdSave").PerformClick()
            Assert.Contains("Selezionare Fornitore", ui.Messaggi.Last())
            Assert.Equal(0L, CLng(Q("SELECT COUNT(*) FROM FatturaAcquisto")))

            Scegli(f, "cboProvenienzaFornitore", 1)
            C(Of Button)(f, "cmdSave").PerformClick()
            ' Skip(1) drops the supplier warning, so the success text must be the only message
            ' after it.
            Assert.Equal("Fattura registrata con successo!", String.Join("|", ui.Messaggi.Skip(1)))
            ' 10 x 1,50 = 15 at 22% gives 3,30, and 2 x 12 = 24 at 10% gives 2,40. That makes 39
            ' net, 5,70 VAT and 44,70 total, under the first protocol of the numbering.
            Dim id = CLng(Q("SELECT idFatturaAcquisto FROM FatturaAcquisto WHERE numero = 'A/77' AND protocollo = '1/FA' AND imponibile = 39 AND imposte = 5.70 AND totale = 44.70"))
            Assert.Equal(2L, CLng(Q("SELECT COUNT(*) FROM ProdottoFatturaAcquisto WHERE idFatturaAcquisto = @i AND IdContoSpese = 1", id)))
            ' One load (segno 1, type 1) per line: 10 + 2 = 12 pieces.
            Assert.Equal(12D, CDec(Q("SELECT SUM(qta) FROM MovimentoMagazzino WHERE idFatturaAcquisto = @i AND segno = 1 AND idTipoMovimento = 1", id)))
            ' Saving creates a payment for the full total, not yet settled.
            Assert.Equal(44.7D, CDec(Q("SELECT SUM(importo) FROM Pagamento WHERE idFatturaAcquisto = @i AND saldato = 0", id)))

            ' Editing: the screws become 20, the payment follows the new total (54 + 9 VAT).
            Dim g As New GestionaleSemplice.FatturaAcquisto(CInt(id), 4)
            g.Show()
            ' The protocol box shows the number without its "/FA" suffix.
            Assert.Equal("1", C(Of TextBox)(g, "txt_protocollo").Text)
            ' Loads the first line into the editor; saving it below replaces it with 20 pieces.
            Chiama(g, "fillProdotto", 0)
            C(Of TextBox)(g, "txtQta").Text = "20"
            C(Of Button)(g, "cmdSaveIndirizzi").PerformClick()
            C(Of TabControl)(g, "tabExtras").SelectedIndex = 1
            Chiama(g, "fillPagamento", 0)
            ' The payment is set to the recomputed total: 20 x 1,50 = 30 plus 6,60 VAT, and 24
            ' plus 2,40, giving 63.
            C(Of TextBox)(g, "txtImportoPagamento").Text = C(Of TextBox)(g, "txtTotaleFattura").Text
            C(Of CheckBox)(g, "chkSaldato").Checked = True
            C(Of Button)(g, "cmdSavePagamento").PerformClick()
            C(Of Button)(g, "cmdSave").PerformClick()
            Assert.Equal("Fattura modificata con successo!", ui.Messaggi.Last())
            Assert.Equal(63D, CDec(Q("SELECT totale FROM FatturaAcquisto WHERE idFatturaAcquisto = @i", id)))
            ' 22 = 20 + 2: the edit rewrites the stock moves instead of adding to the 12 already
            ' there, and the line count stays 2.
            Assert.Equal(22D, CDec(Q("SELECT SUM(qta) FROM MovimentoMagazzino WHERE idFatturaAcquisto = @i", id)))
            Assert.Equal(63D, CDec(Q("SELECT SUM(importo) FROM Pagamento WHERE idFatturaAcquisto = @i AND saldato = 1", id)))
            Assert.Equal(2L, CLng(Q("SELECT COUNT(*) FROM ProdottoFatturaAcquisto WHERE idFatturaAcquisto = @i", id)))
        End Using
    End Sub

    ''' <summary>Loads and unloads by hand, deletes one, prints the stock and opens a product's history.</summary>
    <Fact>
    Public Sub WarehouseRecordsManualMovesAndPrintsTheStock()
        ' Confirmations are answered Yes, which the delete further down needs.
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            DatiBase()
            Dim f As New FrmMagazzino
            f.Show()
            ' Each entry is product, quantity and reason. The last has no quantity and is the one
            ' rejected with the single message checked below.
            For Each m In {({1, "30", "Inventario"}), ({1, "8", "Rottura"}), ({2, "5", "Omaggio"}), ({2, "", "Senza quantità"})}
                Scegli(f, "CboProdotto", m(0))
                ' Only the breakage is an unload; the others are loads.
                C(Of RadioButton)(f, If(m(2) = "Rottura", "rdScarico", "rdCarico")).Checked = True
                ' Only the inventory load names a supplier.
                C(Of RadioButton)(f, "rdFornitore").Checked = m(2) = "Inventario"
                If m(2) = "Inventario" Then Scegli(f, "cboProvenienzaFornitore", 1)
                C(Of TextBox)(f, "txtQtaMagazzino").Text = m(1)
                C(Of TextBox)(f, "txtCausaleMagazzino").Text = m(2)
                C(Of Button)(f, "cmdSave").PerformClick()
            Next
            Assert.Contains("Inserire quantità", ui.Messaggi.Single())
            Dim griglia = C(Of DataGridView)(f, "dgLista")
            ' Three moves are saved; the empty-quantity one is refused.
            Assert.Equal(3, griglia.Rows.Count)
            C(Of ComboBox)(f, "cbo_CercaPer").SelectedIndex = 1
            C(Of ComboBox)(f, "cbo_Cercatipo").SelectedIndex = 2
            C(Of TextBox)(f, "txtCerca").Text = "Vit"
            ' No search button is pressed, so the list filters as the text changes.
            Assert.Equal(0, griglia.Rows.Count)
            C(Of TextBox)(f, "txtCerca").Text = ""
            ' Unloads are stored with segno 0 and movement type 2.
            Assert.Equal("Rottura", CStr(Q("SELECT causale FROM MovimentoMagazzino WHERE segno = 0 AND qta = 8 AND idTipoMovimento = 2")))
            Assert.Equal(1, CInt(Q("SELECT idFornitore FROM MovimentoMagazzino WHERE causale = 'Inventario'")))
            Dim libro = griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "Libro").Index
            ' DataGridViewCellEventArgs takes the column first, then the row. The click selects
            ' the Libro row before cmdDelete removes it.
            Chiama(f, "dgLista_CellClick", griglia, New DataGridViewCellEventArgs(2, libro))
            C(Of Button)(f, "cmdDelete").PerformClick()
            Assert.Equal(2, griglia.Rows.Count)

            C(Of TabControl)(f, "TabControl").SelectedIndex = 1
            C(Of Button)(f, "cmdGiacenze").PerformClick()
            ' The stock report is named after today's date. Vite stands at 30 - 8 = 22, and Libro
            ' at 0 once its only load is deleted.
            Dim testo = TestoPdf(ClsCurrent.CurrentPathFilePdf & "giacenza_" & Utility.DateOutput(Date.Today) & ".pdf")
            Assert.Matches("Vite .*22", testo)
            Assert.Matches("Libro .*0", testo)

            Dim storico As New StoricoProdotto With {.idProduct = 1, .nome = "Vite"}
            storico.Show()
            Dim righe = C(Of DataGridView)(storico, "dgLista").Rows
            ' The history lists the unload before the load.
            Assert.Equal({"Scarico", "Carico"}, righe.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        End Using
    End Sub

    ''' <summary>
    ''' Answers the program's input boxes with the given texts in turn, and its save dialogs with
    ''' Salva (a full path): each dialog is filled and confirmed as a user does.
    ''' </summary>
    Friend Class Dialoghi
        Implements IDisposable
        ''' <summary>
        ''' Each input box consumes the next answer in order. A box with no answer left makes
        ''' Dequeue throw.
        ''' </summary>
        Public ReadOnly Risposte As New Queue(Of String)
        Public Salva As String
        ''' <summary>Title and number of each document form the program opened modally (then closed).</summary>
        Public ReadOnly Aperti As New List(Of String)
        ''' <summary>Text of each preview FrmStampa showed (its Anteprima is clicked, then both close).</summary>
        Public ReadOnly Stampe As New List(Of String)
        Private ReadOnly gestiti As New HashSet(Of Form)
        ''' <summary>
        ''' A WinForms timer ticks on the UI thread and only while a message loop runs, such as the
        ''' modal loop of a dialog the program is showing.
        ''' </summary>
        Private WithEvents timer As New Timer With {.Interval = 100}
        Public Sub New(ParamArray risposte() As String)
            Array.ForEach(risposte, AddressOf Me.Risposte.Enqueue)
            timer.Start()
        End Sub
        Private Sub Tick(sender As Object, e As EventArgs) Handles timer.Tick
            ' Copied to a list because closing forms changes Application.OpenForms during the
            ' loop.
            For Each fo As Form In Application.OpenForms.Cast(Of Form).ToList()
                If fo.Modal AndAlso TypeOf fo Is GestionaleSemplice.FatturaAcquisto Then
                    Aperti.Add(fo.Text & "|" & fo.Controls.Find("txtNumeroFattura", True).First().Text)
                    ' Closed without saving, once its title and number are recorded.
                    fo.Close()
                ElseIf fo.Modal AndAlso TypeOf fo Is FrmStampa AndAlso gestiti.Add(fo) Then
                    Dim anteprima = CType(fo.Controls.Find("btn_Anteprima", True).First(), Button)
                    ' Clicked after this tick ends, so the preview's own modal loop can tick again.
                    fo.BeginInvoke(Sub()
                                       anteprima.PerformClick()
                                       fo.Close()
                                   End Sub)
                ElseIf TypeOf fo Is FrmAnteprimaStampa AndAlso gestiti.Add(fo) Then
                    ' The preview's file is turned into text for Stampe before the preview closes.
                    Stampe.Add(TestoPdf(CType(fo, FrmAnteprimaStampa).nomeFile))
                    fo.Close()
                End If
                ' Only buttons placed directly on the form are looked at, by caption.
                Dim ok = fo.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK" OrElse b.Text = "Save" OrElse b.Text = "Open")
                ' The program's own forms, MessageBoxForm and forms without such a button are left
                ' alone.
                If fo.GetType().Namespace = "GestionaleSemplice" OrElse fo.GetType().Name = "MessageBoxForm" OrElse ok Is Nothing Then Continue For
                If ok.Text = "OK" Then
                    ' An OK button means an input box: its first text box gets the next answer.
                    fo.Controls.OfType(Of TextBox).First().Text = Risposte.Dequeue()
                Else
                    ' Otherwise the path goes into the last combo box of exactly the ComboBox
                    ' type, not a derived one.
                    fo.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = Salva
                End If
                ok.PerformClick()
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the timer stops; forms still open stay open.
            timer.Stop()
        End Sub
    End Class

    ''' <summary>January 2026: a sale of 500 at 22%, a purchase of 100 at 22% + 50 at 10%, a return of
    ''' 20 at 22%; February: a purchase of 200 at 22% on another account.</summary>
    Private Shared Sub DocumentiPeriodo()
        Q("INSERT INTO Bas_ContoSpese (IdContoSpese, DesContoSpese) VALUES (2, 'Servizi')")
        Q("INSERT INTO Cliente (idCliente, ragioneSociale, tipologia, attivo) VALUES (1, 'Bianchi srl', 1, 1)")
        ' The sale: 500 net at 22%, 110 VAT, 610 total.
        Q("INSERT INTO Ordine (idOrdine, tipologia, dataOrdine, numero, Protocollo, idCliente, IdValuta, IdNumDoc, imponibile, imposta, totale) VALUES (1, 1, '2026-01-12', 1, '1/FT', 1, 1, 1, 500, 110, 610)")
        Q("INSERT INTO ProdottoOrdine (idOrdine, idProdotto, nome, qta, prezzo, iva, Imponibile, IdIva, IdTipologiaRow) VALUES (1, 1, 'Vite', 1, 500, 22, 500, 1, 1)")
        ' Invoice F1 has 100 at 22% and 50 at 10%: 150 net and 22 + 5 = 27 VAT. The return
        ' (Tipologia 5) has 20 with 4,40 VAT. F9, in February, has 200 with 44 VAT.
        Q("INSERT INTO FatturaAcquisto (idFatturaAcquisto, numero, data, protocollo, Progressivo, Tipologia, idFornitore, imponibile, imposte, totale, ImportoDaSaldare) VALUES " &
          "(1, 'F1', '2026-01-10', '1/FA', 1, 4, 1, 150, 27, 177, 177), (2, '1', '2026-01-20', '1/RF', 1, 5, 1, 20, 4.4, 24.4, 24.4), (3, 'F9', '2026-02-15', '2/FA', 2, 4, 1, 200, 44, 244, 244)")
        ' The February line has no product and uses account 2 with row type 5.
        Q("INSERT INTO ProdottoFatturaAcquisto (idFatturaAcquisto, idProdotto, nome, qta, prezzo, iva, IdContoSpese, IdTipologiaRow) VALUES " &
          "(1, 1, 'Vite', 1, 100, 22, 1, 1), (1, 2, 'Libro', 1, 50, 10, 1, 1), (2, 1, 'Vite', 1, 20, 22, 1, 1), (3, NULL, 'Consulenza', 1, 200, 22, 2, 5)")
    End Sub

    ''' <summary>Settlement of January 2026 with pro-rata, advance and previous balance, saved, read back and printed.</summary>
    <Fact>
    Public Sub VatSettlementOfAPeriodIsSavedReadBackAndPrinted()
        ' Answers in order: 10 for the pro-rata, "abc" for the first advance (refused), 20 for the
        ' second, 5 for the previous balance.
        Using db As New TestDb, ui As New TestUi, d As New Dialoghi("10", "abc", "20", "5", "1")
            DatiBase()
            DocumentiPeriodo()
            Dim f As New FrmProsLiqIVA
            f.Show()
            Scegli(f, "cboAnno", 2026)
            Scegli(f, "cboPartizione", 1)
            Assert.Equal(1, C(Of DataGridView)(f, "dgrVendite").Rows.Count)
            ' January has F1 and the return; F9 falls in February.
            Assert.Equal(2, C(Of DataGridView)(f, "dgrAcquisti").Rows.Count)
            Assert.Equal("110,00", C(Of Label)(f, "lblTotIVAdebito").Text)
            ' Credit VAT is 22 + 5 from F1 minus 4,40 of the return = 22,60. Debit is the sale's
            ' 110.
            Assert.Equal("22,60", C(Of Label)(f, "lblTotIVAcredito").Text)
            For Each l In {"lnkProrata", "lnkAcconto", "lnkAcconto", "lnkSaldoPrecedente"}
                Chiama(f, l & "_LinkClicked", Nothing, Nothing)
            Next
            ' Only the "abc" advance is refused.
            Assert.Equal("Valore non corretto", ui.Messaggi.Single())
            ' 110 - 22,60 - 20 advance + 2,26 pro-rata (10% of 22,60) - 5 previous credit
            Assert.Equal("64,66", C(Of Label)(f, "lblTotIVA").Text)
            Assert.Equal("Iva a debito", C(Of Label)(f, "lblDesTotIVA").Text)
            f.Dispose()

            Dim g As New FrmProsLiqIVA
            g.Show()
            Scegli(g, "cboAnno", 2026)
            Scegli(g, "cboPartizione", 1)
            Assert.Equal("20,00", C(Of Label)(g, "lblAcconto").Text)
            ' A fresh form reading 20,00 and 64,66 shows the advance and balance were stored, not
            ' only shown.
            Assert.Equal("64,66", C(Of Label)(g, "lblTotIVA").Text)
            ' Set before the menu click so Dialoghi can type the path into the save dialog.
            d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_prospetto.pdf")
            ' The menu item is reached through its private field by reflection and clicked.
            CType(g.GetType().GetField("_ProspettoLiquidazioneToolStripMenuItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), ToolStripMenuItem).PerformClick()
            Dim testo = TestoPdf(d.Salva)
            Assert.Contains("110,00", testo)
            Assert.Contains("22,60", testo)
            Assert.Contains("64,66", testo)
            g.Dispose()
        End Using
    End Sub

    ''' <summary>An attachment picked in FrmAzioni's file dialog is staged and listed under its file name.</summary>
    <Fact>
    Public Sub ActionAttachmentIsListedUnderItsFileName()
        Using db As New TestDb, ui As New TestUi, d As New Dialoghi
            ClsCurrent.Initialize(1)
            d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_nota.txt")
            ' The file has to exist for the dialog to accept it and the form to stage it.
            IO.File.WriteAllText(d.Salva, "nota")
            Using f As New FrmAzioni
                f.Show()
                C(Of ComboBox)(f, "cboTipologia").SelectedIndex = 2 ' Email: shows the attachments tab
                Chiama(f, "cmdInsAllegato_Click", Nothing, Nothing) ' the button sits on the tab not shown
                Assert.Empty(ui.Messaggi)
                ' Column 3 holds the bare file name, not the temporary folder path.
                Assert.Equal(db.Nome & "_nota.txt", CStr(C(Of DataGridView)(f, "dgrAllegati").Rows(0).Cells(3).Value))
            End Using
        End Using
    End Sub

    Private Shared Sub Menu(f As Form, nome As String)
        ' The item's private field is its name prefixed with "_", read by reflection as above.
        CType(f.GetType().GetField("_" & nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>VAT registers of January 2026 (purchases, sales) and the expense register, plain and by account.</summary>
    <Fact>
    Public Sub RegistersPrintTheDocumentsOfThePeriod()
        Using db As New TestDb, ui As New TestUi, d As New Dialoghi
            DatiBase()
            DocumentiPeriodo()
            Dim f As New FrmProsLiqIVA
            f.Show()
            Scegli(f, "cboAnno", 2026)
            Scegli(f, "cboPartizione", 1)
            C(Of ComboBox)(f, "cboTipologia").SelectedIndex = 1
            Menu(f, "RegistroIvaAnaliticoToolStripMenuItem")
            ' With a type filter chosen, the register refuses and says so.
            Assert.Contains("filtro tipologia", ui.Messaggi.Single())
            C(Of ComboBox)(f, "cboTipologia").SelectedIndex = 0
            d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_acq.pdf")
            Menu(f, "RegistroIvaAnaliticoToolStripMenuItem")
            Dim acquisti = TestoPdf(d.Salva)
            Assert.Contains("F1", acquisti)
            ' F9 is dated February, outside the January period.
            Assert.DoesNotContain("F9", acquisti)
            Assert.Contains("22,60", acquisti) ' 22 + 5 - 4,40 of the return
            d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_ven.pdf")
            Dim stampa = CType(f.GetType().GetField("_StampaToolStripMenuItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem)
            ' The sales register entry is the first item inside the "Registro Iva Vendite Totale"
            ' submenu.
            stampa.DropDownItems.Cast(Of ToolStripItem).OfType(Of ToolStripMenuItem).First(Function(m) m.Text = "Registro Iva Vendite Totale").DropDownItems(0).PerformClick()
            Dim vendite = TestoPdf(d.Salva)
            Assert.Contains("Bianchi srl", vendite)
            Assert.Contains("500,00", vendite)
            Assert.Contains("110,00", vendite)
            f.Dispose()

            For Each perConto In {False, True}
                Dim r As New FrmStampaRegistriSpese
                r.Show()
                ' The range runs from 1 January to 28 February, so F9 is inside.
                C(Of DateTimePicker)(r, "dtDal").Value = New Date(2026, 1, 1)
                C(Of DateTimePicker)(r, "dtAl").Value = New Date(2026, 2, 28)
                C(Of CheckBox)(r, "cbx_PerConto").Checked = perConto
                ' The checkbox value in the name keeps the two PDFs apart.
                d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_spese" & perConto & ".pdf")
                C(Of Button)(r, "btn_Stampa").PerformClick()
                Dim spese = TestoPdf(d.Salva)
                Assert.Matches("Fattura di acquisto F9 2/FA del 15-02-2026 .*200,00", spese)
                Assert.Contains("Reso a fornitore", spese)
                ' The Merci total appears only when grouping by account: 150 - 20 of the return.
                Assert.Equal(perConto, spese.Contains("Totale 130,00")) ' Merci: 150 - 20
                Assert.Contains("Totale Imponibile 330,00", spese) ' 150 + 200 - 20 of the return
                r.Dispose()
            Next
        End Using
    End Sub

    ''' <summary>The purchase documents and payments lists: filters, sums, opening a document, deleting one.</summary>
    <Fact>
    Public Sub PurchaseAndPaymentListsFilterSumOpenAndDelete()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes), d As New Dialoghi
            DatiBase()
            DocumentiPeriodo()
            ' F1 and the return are fully paid, so only F9 remains, with 244 to pay.
            Q("UPDATE FatturaAcquisto SET ImportoSaldato = totale, ImportoDaSaldare = 0 WHERE idFatturaAcquisto IN (1, 2)")
            ' Four payments: F1's 177 settled, the return's 24,40 settled, F9's 244 unsettled, the
            ' sale's 610 settled.
            Q("INSERT INTO Pagamento (idOrdine, idFatturaAcquisto, idTipoPagamento, importo, data, saldato) VALUES " &
              "(NULL, 1, 2, 177, '2026-01-10', 1), (NULL, 2, 1, 24.4, '2026-01-20', 1), (NULL, 3, 1, 244, '2026-02-15', 0), (1, NULL, 2, 610, '2026-01-12', 1)")
            Dim f As New FrmEleDocPassivi
            f.Show()
            ' Called explicitly here, after Show.
            f.LoadGriglia()
            Dim griglia = C(Of ZalmeLia.ZalmeLia)(f, "GsGrid").DGGridView
            ' The rows are F1, the return and F9.
            Assert.Equal(3, griglia.Rows.Count)
            Assert.Equal("244,00", C(Of Label)(f, "lbl_Totale").Text) ' still to pay: F9 only
            C(Of CheckBox)(f, "chkFatture").Checked = False
            C(Of Button)(f, "btn_cerca").PerformClick()
            ' With invoices unchecked, only the return remains.
            Assert.Equal(1, griglia.Rows.Count)
            C(Of CheckBox)(f, "chkFatture").Checked = True
            C(Of RadioButton)(f, "optDaSaldare").Checked = True
            C(Of Button)(f, "btn_cerca").PerformClick()
            ' Column 3 holds the document number.
            Assert.Equal("F9", CStr(griglia.Rows.Cast(Of DataGridViewRow).Single().Cells(3).Value))
            C(Of DateTimePicker)(f, "dtDal").Checked = True
            C(Of DateTimePicker)(f, "DtAl").Checked = True
            C(Of DateTimePicker)(f, "dtDal").Value = New Date(2026, 3, 1)
            ' A start date after the end date must be refused with a message, checked next.
            C(Of DateTimePicker)(f, "DtAl").Value = New Date(2026, 1, 1)
            C(Of Button)(f, "btn_cerca").PerformClick()
            Assert.Contains("data iniziale è successiva", ui.Messaggi.Single())
            ' Column 2 of row 0 (F9) goes through ZalmeLia's own handler. The form opens F9
            ' modally and Dialoghi records it.
            Chiama(C(Of ZalmeLia.ZalmeLia)(f, "GsGrid"), "DGGrid_CellDoubleClick", griglia, New DataGridViewCellEventArgs(2, 0))
            Assert.Equal("Fattura d'Acquisto|F9", d.Aperti.Single())
            ' Column 1 of row 0 goes through ZalmeLia's click handling. With the confirmation
            ' answered Yes, F9 and its payment are deleted, and the unsettled filter leaves an
            ' empty grid.
            Chiama(C(Of ZalmeLia.ZalmeLia)(f, "GsGrid"), "DGGrid_CellClick", griglia, New DataGridViewCellEventArgs(1, 0))
            Assert.Equal(0, griglia.Rows.Count)
            Assert.Equal(0L, CLng(Q("SELECT COUNT(*) FROM Pagamento WHERE idFatturaAcquisto = 3")))
            f.Dispose()

            Dim p As New FrmElePagamenti
            p.Show()
            griglia = C(Of ZalmeLia.ZalmeLia)(p, "GsGrid").DGGridView
            ' Three rows for the four payments; F9's unsettled 244 is not among the totals.
            Assert.Equal(3, griglia.Rows.Count)
            Assert.Equal("634,40", C(Of Label)(p, "lbl_TotaleEntrate").Text) ' the sale and the return
            Assert.Equal("177,00", C(Of Label)(p, "lbl_TotaleUscite").Text)
            ' 634,40 in (610 + 24,40) minus 177 out gives 457,40.
            Assert.Equal("457,40", C(Of Label)(p, "lblSaldo").Text)
            C(Of CheckBox)(p, "chkEntrata").Checked = False
            C(Of Button)(p, "btn_cerca").PerformClick()
            ' Only the outgoing payment is left; column 7 holds the supplier.
            Assert.Equal("Bulloni spa", CStr(griglia.Rows.Cast(Of DataGridViewRow).Single().Cells(7).Value))
            ' The double-click on the remaining row opens F1 modally.
            Chiama(C(Of ZalmeLia.ZalmeLia)(p, "GsGrid"), "DGGrid_CellDoubleClick", griglia, New DataGridViewCellEventArgs(4, 0))
            Assert.Equal("Fattura d'Acquisto|F1", d.Aperti.Last())
            d.Salva = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome & "_pagamenti.xlsx")
            ' The button raises CmdEsportaClick, and the file lands at Salva through Dialoghi's
            ' handling of the save dialog.
            C(Of Button)(p, "CmdEsporta").PerformClick()
            Using x As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(d.Salva))
                ' Worksheets(1) is the first sheet. Row 1 holds the headers, so row 2 is the first
                ' payment.
                Dim foglio = x.Workbook.Worksheets(1)
                Assert.Equal("Bulloni spa", foglio.Cells(2, 4).Text)
                Assert.Equal(177D, CDec(foglio.Cells(2, 7).Value))
            End Using
            p.Dispose()
        End Using
    End Sub

    ''' <summary>The purchase documents list opened as Main's menu opens it: a maximized MDI child wider
    ''' than the MDI client, Show, Application.DoEvents, then LoadGriglia.</summary>
    <Fact>
    Public Sub PurchaseListOpenedFromTheMenuListsTheDocuments()
        ' An 800 x 600 MDI parent, narrower than the list form.
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes), main As New Form With {.IsMdiContainer = True, .ClientSize = New Drawing.Size(800, 600)}
            DatiBase()
            DocumentiPeriodo()
            main.Show()
            Dim f As New FrmEleDocPassivi With {.MdiParent = main, .WindowState = FormWindowState.Maximized}
            Dim bloccato = False
            ' Acts as a watchdog: its tick can only run while messages are pumped, that is, while
            ' DoEvents is still busy.
            Using t As New Timer With {.Interval = 3000}
                ' Ends the form if DoEvents has not returned by then.
                AddHandler t.Tick, Sub()
                                       bloccato = True
                                       t.Stop()
                                       f.Dispose()
                                   End Sub
                t.Start()
                f.Show()
                ' If this call does not return within 3 seconds, the tick marks the test blocked
                ' and disposes the form.
                Application.DoEvents()
            End Using
            Assert.False(bloccato)
            ' The grid is filled only now, after Show and DoEvents.
            f.LoadGriglia()
            Assert.Equal(3, C(Of ZalmeLia.ZalmeLia)(f, "GsGrid").DGGridView.Rows.Count)
        End Using
    End Sub

    ''' <summary>A return to the supplier issued from a saved invoice and printed through FrmStampa.</summary>
    <Fact>
    Public Sub SupplierReturnIsIssuedFromAnInvoiceAndPrinted()
        Using db As New TestDb, ui As New TestUi, d As New Dialoghi
            DatiBase()
            DocumentiPeriodo()
            ' A default address for the supplier, chosen later as the return's destination.
            Q("INSERT INTO IndirizzoFornitore (idIndirizzoFornitore, idFornitore, indirizzo, predefinito, attivo) VALUES (1, 1, 'Via Po 3', 1, 1)")
            Dim g As New GestionaleSemplice.FatturaAcquisto(1, 4)
            g.Show()
            C(Of Button)(g, "btnEmettiResoFornitore").PerformClick()
            Scegli(g, "CboCausale", 4)
            ' Clearing the destination makes printing refuse with the message checked next.
            C(Of ComboBox)(g, "cboIndirizzoDestinazione").SelectedIndex = -1
            C(Of Button)(g, "cmdPrint").PerformClick()
            Assert.Contains("indirizzo di destinazione", ui.Messaggi.Single())
            Scegli(g, "cboIndirizzoDestinazione", 1)
            C(Of Button)(g, "cmdPrint").PerformClick()
            ' The return copies the whole invoice (177), points back to it through IdFattRelativa
            ' and takes protocol "2".
            Dim id = CLng(Q("SELECT idFatturaAcquisto FROM FatturaAcquisto WHERE Tipologia = 5 AND IdFattRelativa = 1 AND protocollo = '2' AND totale = 177"))
            ' Unloads of type 4 are valued at purchase price: 1 x 100 + 1 x 50 = 150.
            Assert.Equal(150D, CDec(Q("SELECT SUM(qta * prezzoAcquisto) FROM MovimentoMagazzino WHERE idFatturaAcquisto = @i AND segno = 0 AND idTipoMovimento = 4", id)))
            ' Dialoghi pressed Anteprima on FrmStampa and captured the preview text.
            Dim testo = d.Stampe.Single()
            Assert.Contains("Bolla di Reso rif. fatt. F1", testo)
            Assert.Contains("Via Po 3", testo)
            Assert.Matches("Vite .*100,00", testo)
            Assert.Contains("177,00", testo)
            g.Dispose()
        End Using
    End Sub

    ''' <summary>Rules under the jobs: payments must match the document total before it is saved;
    ''' the stock at a date counts loads minus unloads up to that day, services excluded.</summary>
    <Fact>
    Public Sub PaymentsMustMatchTheTotalAndStockCountsUpToTheDate()
        Using db As New TestDb, ui As New TestUi
            DatiBase()
            Dim f As New GestionaleSemplice.FatturaAcquisto(0, 4)
            f.Show()
            Scegli(f, "cboProvenienzaFornitore", 1)
            C(Of TextBox)(f, "txtNumeroFattura").Text = "B/1"
            ' 12 plus 10% VAT gives a 13,20 total.
            Riga(f, 2, "1") ' 12 + 10% = 13,20
            C(Of TabControl)(f, "tabExtras").SelectedIndex = 1
            C(Of TextBox)(f, "txtImportoPagamento").Text = "10,00"
            C(Of Button)(f, "cmdSavePagamento").PerformClick()
            C(Of Button)(f, "cmdSave").PerformClick()
            ' A payment of 10,00 against 13,20 stops the save, and no invoice row is written.
            Assert.Contains("diverso dal totale del documento", ui.Messaggi.Single())
            Assert.Equal(0L, CLng(Q("SELECT COUNT(*) FROM FatturaAcquisto")))
            f.Dispose()

            ' A product of tipologia 2, expected absent from the stock result below.
            Q("INSERT INTO Prodotto (idProdotto, nome, tipologia, idIva, idMisura, prezzo) VALUES (3, 'Montaggio', 2, 1, 7, 30)")
            ' Vite has +50 on 5 January, -15 on the 20th and -5 on 2 February. Libro has +4 on 10
            ' February.
            Q("INSERT INTO MovimentoMagazzino (idProdotto, idTipoMovimento, data, qta, segno) VALUES " &
              "(1, 1, '2026-01-05', 50, 1), (1, 2, '2026-01-20', 15, 0), (1, 2, '2026-02-02', 5, 0), (2, 1, '2026-02-10', 4, 1)")
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter("joinGiacenze", CurrentSession.DbConnection)
                da.SelectCommand.CommandType = CommandType.StoredProcedure
                ' At the end of 31 January, Vite stands at 50 - 15 = 35, with the February unload
                ' excluded. Libro is 0, since its load comes later, and the service is absent.
                da.SelectCommand.Parameters.AddWithValue("@fine", New Date(2026, 1, 31, 23, 59, 59))
                Dim t As New DataTable
                da.Fill(t)
                ' The expected array is compared in order, so the procedure must return Libro
                ' before Vite.
                Assert.Equal({"Libro|0", "Vite|35"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("nome") & "|" & CDec(r("giacenza")).ToString("0")))
            End Using
        End Using
    End Sub
End Class
