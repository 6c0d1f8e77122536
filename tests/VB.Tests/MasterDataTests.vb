Imports System.Reflection
Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

''' <summary>
''' Customers, suppliers, products and the tables, driven through their forms as a user does,
''' on a company database of the test's own.
''' </summary>
Public Class MasterDataTests

    ''' <summary>
    ''' Searches all nested controls and casts the first one with this name. A missing name throws
    ''' IndexOutOfRangeException on the empty array; a wrong type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Control, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    Private Shared Sub Testo(f As Control, nome As String, valore As String)
        Ctl(Of Control)(f, nome).Text = valore
    End Sub

    ''' <summary>Runs a form's private handler (sender, e) as a click would.</summary>
    Private Shared Sub Clic(f As Object, metodo As String, Optional e As Object = Nothing)
        ' Takes the first instance method, public or not, with this name and two parameters, and
        ' calls it with a Nothing sender. Handlers that read sender therefore see Nothing; e
        ' defaults to EventArgs.Empty.
        Dim m = f.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).First(Function(x) x.Name = metodo AndAlso x.GetParameters().Length = 2)
        m.Invoke(f, {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Private Shared Function Chiama(f As Object, metodo As String, ParamArray args() As Object) As Object
        ' Matches on name and argument count only, so among overloads with the same count the
        ' first one found wins. No match throws from First.
        Return f.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).First(Function(x) x.Name = metodo AndAlso x.GetParameters().Length = args.Length).Invoke(f, args)
    End Function

    Private Shared Function Valore(sql As String, ParamArray valori() As Object) As Object
        Return TestDb.Esegui(CurrentSession.DbConnection, sql, valori)
    End Function

    Private Shared Sub Scegli(cbo As ComboBox, testo As String)
        ' FindStringExact ignores case and returns -1 for a missing item. That clears the
        ' selection instead of failing, so a misspelt text shows up only in a later assert.
        cbo.SelectedIndex = cbo.FindStringExact(testo)
    End Sub

    Private Shared Function Griglia(f As Control) As ZalmeLia.ZalmeLia
        Return Ctl(Of ZalmeLia.ZalmeLia)(f, "GsGrid")
    End Function

    Private Shared Function Colonna(g As DataGridView, indice As Integer) As String()
        ' Reads one column of every row as text, through Utility.TryParse with an empty-string
        ' default.
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Utility.TryParse(r.Cells(indice).Value, "")).ToArray
    End Function

    <Fact>
    Public Sub TownIsAddedWithItsProvinceThenCustomerIsSavedWithBothAddresses()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using comuni As New FrmComuni
                comuni.Show()
                ' Three saves in turn. With no name, the form asks for one (message 0). With name,
                ' CAP and province, it adds the town. The same name and CAP again are refused as
                ' already present (message 1).
                Clic(comuni, "cmdSaveIndirizzi_Click")
                Testo(comuni, "txtNome", "Lodi")
                Testo(comuni, "txtCap", "26900")
                Scegli(Ctl(Of ComboBox)(comuni, "cboProvincia"), "Lodi (LO) - Lombardia")
                Clic(comuni, "cmdSaveIndirizzi_Click")
                Testo(comuni, "txtNome", "Lodi")
                Testo(comuni, "txtCap", "26900")
                Clic(comuni, "cmdSaveIndirizzi_Click")
            End Using
            Assert.Contains("Inserire Nome", ui.Messaggi(0))
            Assert.Contains("Comune già presente", ui.Messaggi(1))
            Dim idComune = CInt(Valore("SELECT C.IDComune FROM Comune C JOIN Provincia P ON P.IDProvincia = C.IDProvincia WHERE C.Nome = 'Lodi' AND P.Sigla = 'LO' AND C.idNazione = 1"))

            Using f As New FrmClienti(0)
                f.Show()
                ' Privato is stored as tipologia 0, as the query below checks. Saving with only a
                ' surname gives the third message, asking for the name.
                Scegli(Ctl(Of ComboBox)(f, "cboTipologia"), "Privato")
                Testo(f, "txtCognome", "Rossi")
                Clic(f, "CmdSave_Click")
                Assert.Contains("Inserire Nome", ui.Messaggi(2))
                Testo(f, "txtNome", "Mario")
                Testo(f, "txtEmail", "mario@example.it")
                Testo(f, "txtIndirizzo1", "Via Roma 1")
                Testo(f, "txtPivaAdd", "00743110157")
                Dim citta = Ctl(Of ComboBox)(f, "CboComRes")
                ' The mouse-enter handler fills the town list so the item can be chosen. Choosing
                ' it fills the province box with LO.
                Clic(f, "CboComRes_MouseEnter")
                Scegli(citta, "Lodi CAP:26900")
                Assert.Equal("LO", Ctl(Of TextBox)(f, "txtProvIndirizzi").Text)
                ' One address entry is added, then the customer is saved. The query below shows
                ' that entry stored twice, as address types 1 and 2, both with the town and P.IVA.
                Clic(f, "CmdSaveIndirizzi_Click")
                Clic(f, "CmdSave_Click")
            End Using
            Assert.Contains("successo", ui.Messaggi.Last)
            Dim idCliente = Valore("SELECT idCliente FROM Cliente WHERE nome = 'Mario' AND cognome = 'Rossi' AND tipologia = 0 AND email = 'mario@example.it'")
            Assert.Equal("1,2", Valore("SELECT GROUP_CONCAT(IdTipoIndirizzo ORDER BY IdTipoIndirizzo) FROM IndirizzoCliente WHERE idCliente = @c AND idComune = @m AND PIva = '00743110157'", idCliente, idComune))

            ' Reopening by id loads the name and both address rows. Changing only the e-mail and
            ' saving must not add addresses, hence the count of 2.
            Using f As New FrmClienti(CInt(idCliente))
                f.Show()
                Assert.Equal("Mario", Ctl(Of TextBox)(f, "txtNome").Text)
                Assert.Equal(2, Ctl(Of DataGridView)(f, "dgrIndirizzi").Rows.Count)
                Testo(f, "txtEmail", "mario.rossi@example.it")
                Clic(f, "CmdSave_Click")
            End Using
            Assert.Equal("mario.rossi@example.it", Valore("SELECT email FROM Cliente WHERE idCliente = @c", idCliente))
            Assert.Equal(2L, Valore("SELECT COUNT(*) FROM IndirizzoCliente WHERE idCliente = @c", idCliente))
        End Using
    End Sub

    <Fact>
    Public Sub CustomerListPagesSearchesAndDeletes()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Valore("INSERT INTO Cliente (nome, cognome, attivo) VALUES ('Anna', 'Verdi', 1), ('Bruno', 'Bianchi', 1), ('Carla', 'Neri', 1)")
            Valore("INSERT INTO Ordine (tipologia, dataOrdine, idCliente, IdValuta) SELECT 3, NOW(), idCliente, 1 FROM Cliente WHERE cognome = 'Neri'")
            Using f As New FrmEleClienti
                ' Set before Show so the first load already uses two rows per page. Three
                ' customers sorted by surname give Bianchi and Neri on page 1 and Verdi on page 2.
                Griglia(f).RecordPerPagina = 2
                f.Show()
                Dim g = Griglia(f).DGGridView
                Assert.Equal({"Bianchi", "Neri"}, Colonna(g, 4))
                Assert.Equal(2, Griglia(f).TotalePagine)
                Griglia(f).NumeroPagina = 2
                ' LoadGriglia is called after NumeroPagina is set, so the grid shows page 2.
                f.LoadGriglia()
                Assert.Equal({"Verdi"}, Colonna(g, 4))
                ' A left click on the header of column 5, at row -1. After two clicks the names
                ' are descending (Carla, Bruno, Anna) and the grid is back on page 1, hence Carla,
                ' Bruno.
                Dim intestazione As New DataGridViewCellMouseEventArgs(5, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                Chiama(Griglia(f), "DGGrid_ColumnHeaderMouseClick", g, intestazione)
                Chiama(Griglia(f), "DGGrid_ColumnHeaderMouseClick", g, intestazione)
                Assert.Equal({"Carla", "Bruno"}, Colonna(g, 5))

                ' Searches for names containing "ar": of Anna, Bruno and Carla, only Carla
                ' matches, one record in all.
                Scegli(Ctl(Of ComboBox)(f, "cbo_CercaPer"), "Nome")
                Testo(f, "txtCerca", "ar")
                Clic(f, "btn_cerca_Click")
                Assert.Equal({"Carla"}, Colonna(g, 5))
                Assert.Equal(1L, Griglia(f).RecordTotali)

                Dim idNeri = CStr(g.Rows(0).Cells(1).Value)
                ' Carla Neri has an order, so the delete is refused with a message about the link,
                ' and the row stays.
                Clic(f, "dgLista_CmdEliminaClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = 0, .IdValue = idNeri})
                Assert.Contains("collegato", ui.Messaggi.Single)
                Assert.Equal(1, g.Rows.Count)

                Testo(f, "txtCerca", "")
                Clic(f, "btn_cerca_Click")
                ' LoadDataset(0) still returns all three customers, so the refused delete removed
                ' nothing.
                Dim tutti As DataSet = Chiama(f, "LoadDataset", 0)
                Assert.Equal(3, tutti.Tables(0).Rows.Count)
                ' With the search cleared, the first page in name-descending order is Carla,
                ' Bruno. Row 1 is Bruno; deleting him leaves Carla and Anna.
                Clic(f, "dgLista_CmdEliminaClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = 1, .IdValue = CStr(g.Rows(1).Cells(1).Value)})
            End Using
            Assert.Equal("Carla,Anna", Valore("SELECT GROUP_CONCAT(nome ORDER BY idCliente DESC) FROM Cliente"))
        End Using
    End Sub
    <Fact>
    Public Sub SupplierIsCheckedSavedFoundAndDeleted()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ' The town is inserted directly so the address can pick it. Alfa Spa's P.IVA is the
            ' one the duplicate check below hits.
            Valore("INSERT INTO Comune (Nome, CAP, IDProvincia, Attivo, idNazione) SELECT 'Lodi', '26900', IDProvincia, 1, 1 FROM Provincia WHERE Sigla = 'LO'")
            Valore("INSERT INTO Fornitore (ragioneSociale, piva, attivo) VALUES ('Alfa Spa', '01234567897', 1)")
            Using f As New FrmFornitori
                f.Show()
                Dim g = Ctl(Of DataGridView)(f, "dgLista")
                Assert.Equal(1, g.Rows.Count)
                Clic(f, "cmdNuovo_Click")
                Scegli(Ctl(Of ComboBox)(f, "CboNazione"), "Italia")
                Testo(f, "txtRagioneSociale", "Ferramenta Rossi Srl")
                Testo(f, "txtPiva", "00743110158")
                Testo(f, "txtCodiceFiscale", "RSSMRA85T10A562T")
                ' The first save fails on both the P.IVA and the fiscal code, and one message
                ' lists both errors.
                Clic(f, "cmdSave_Click")
                Assert.Contains("Partita Iva Errata", ui.Messaggi(0))
                Assert.Contains("Codice Fiscale Errato", ui.Messaggi(0))
                Testo(f, "txtPiva", "01234567897")
                Testo(f, "txtCodiceFiscale", "")
                Clic(f, "cmdSave_Click")
                ' A valid P.IVA already used by Alfa Spa is refused with message 1; the fiscal
                ' code was left empty for this save.
                Assert.Contains("già associata", ui.Messaggi(1))
                Testo(f, "txtPiva", "00743110157")
                Testo(f, "txtCodiceFiscale", "RSSMRA85T10A562S")
                Testo(f, "txtIndirizzoIndirizzi", "Via Emilia 3")
                Scegli(Ctl(Of ComboBox)(f, "CboComRes"), "Lodi")
                ' The address is added to the form's list first; the supplier save then writes
                ' both.
                Clic(f, "cmdSaveIndirizzi_Click")
                Clic(f, "cmdSave_Click")
                Assert.Equal(2, g.Rows.Count)
                Dim id = Valore("SELECT idFornitore FROM Fornitore WHERE ragioneSociale = 'Ferramenta Rossi Srl' AND piva = '00743110157' AND cf = 'RSSMRA85T10A562S'")
                Assert.Equal("Via Emilia 3", Valore("SELECT indirizzo FROM IndirizzoFornitore I JOIN Comune C ON C.IDComune = I.idComune WHERE idFornitore = @f AND C.Nome = 'Lodi'", id))
                ' An address removed but not saved on one supplier stays when another supplier is saved.
                Dim rossi = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = CInt(id)).Index
                ' Column 3 of the supplier row selects Rossi, and column 1 of its first address
                ' row removes that address. With exactly two rows, 1 - rossi is the index of the
                ' other row, which is selected before saving.
                Clic(f, "dgLista_CellClick", New DataGridViewCellEventArgs(3, rossi))
                Clic(f, "dgrIndirizzi_CellClick", New DataGridViewCellEventArgs(1, 0))
                Clic(f, "dgLista_CellClick", New DataGridViewCellEventArgs(3, 1 - rossi))
                Clic(f, "cmdSave_Click")
                Assert.Equal(1L, Valore("SELECT COUNT(*) FROM IndirizzoFornitore WHERE idFornitore = @f", id))

                ' No search button is clicked: setting the search text alone filters the list to
                ' the one matching supplier.
                Scegli(Ctl(Of ComboBox)(f, "cbo_CercaPer"), "Ragione Sociale")
                Testo(f, "txtCerca", "rossi")
                Assert.Equal(1, g.Rows.Count)
                Clic(f, "dgLista_CellClick", New DataGridViewCellEventArgs(3, 0))
                Assert.Equal("00743110157", Ctl(Of TextBox)(f, "txtPiva").Text)
                ' Deleting the loaded supplier leaves only the one inserted by SQL.
                Clic(f, "cmdDelete_Click")
            End Using
            Assert.Equal("Alfa Spa", Valore("SELECT GROUP_CONCAT(ragioneSociale) FROM Fornitore"))
        End Using
    End Sub
    ''' <summary>
    ''' Fills every field a new product needs. The price uses a decimal comma, which is how the form
    ''' reads it.
    ''' </summary>
    Private Shared Sub NuovoProdotto(f As FrmProdotti, nome As String, prezzo As String)
        Testo(f, "txtNome", nome)
        Scegli(Ctl(Of ComboBox)(f, "cboTipologia"), "Prodotto")
        Scegli(Ctl(Of ComboBox)(f, "cboCategoria"), "Viti")
        Scegli(Ctl(Of ComboBox)(f, "cboProduttore"), "Acme")
        Scegli(Ctl(Of ComboBox)(f, "cboUm"), "pz")
        Scegli(Ctl(Of ComboBox)(f, "CboIvaAcquisto"), "10%")
        Testo(f, "txtPrezzo", prezzo)
    End Sub

    <Fact>
    Public Sub ProductWithCategoryProducerAndPartsIsSavedListedFoundAndDeleted()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using cat As New FrmCategorie
                cat.Show()
                Testo(cat, "txtNome", "Ferramenta")
                ' Saves Ferramenta, then Viti under it. A second Viti is refused with message 0
                ' about a duplicate name.
                Clic(cat, "cmdSaveIndirizzi_Click")
                Testo(cat, "txtNome", "Viti")
                Scegli(Ctl(Of ComboBox)(cat, "cboGenitore"), "Ferramenta")
                Clic(cat, "cmdSaveIndirizzi_Click")
                Testo(cat, "txtNome", "Viti")
                Clic(cat, "cmdSaveIndirizzi_Click")
            End Using
            Assert.Contains("Nome già presente", ui.Messaggi(0))
            Assert.Equal("Ferramenta", Valore("SELECT p.nome FROM Categoria c JOIN Categoria p ON p.idCategoria = c.genitore WHERE c.nome = 'Viti'"))
            Using tab As New FrmTabelle With {.Tabella = Utility.Tabella.Produttori}
                tab.Show()
                Testo(tab, "txtNome", "Acme")
                Clic(tab, "cmdSaveIndirizzi_Click")
            End Using

            Using f As New FrmProdotti
                f.Show()
                ' Vite M6 is saved. A save with an empty name then gives message 2, asking for the
                ' name.
                NuovoProdotto(f, "Vite M6", "0,50")
                Clic(f, "cmdSave_Click")
                Testo(f, "txtNome", "")
                Clic(f, "cmdSave_Click")
                Assert.Contains("Inserire Nome", ui.Messaggi(2))
                NuovoProdotto(f, "Kit viti", "2,00")
                ' LoadProdotti refreshes the form's product lists, so the saved Vite M6 can be
                ' picked as a part of Kit viti.
                f.LoadProdotti()
                Dim cerca As New FrmCercaProdotti(f)
                cerca.Show()
                Scegli(Ctl(Of ComboBox)(cerca, "cbo_CercaPer"), "Nome")
                Testo(cerca, "txtCerca", "m6")
                Clic(cerca, "btn_cerca_Click")
                Dim trovati = Griglia(cerca).DGGridView
                Assert.Equal({"Vite M6"}, Colonna(trovati, 1))
                ' Double-clicking the found row closes the search form and puts the product into
                ' the owner form's CboProdotto.
                Clic(cerca, "dgLista_CellDoubleClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = 0, .IdValue = CStr(trovati.Rows(0).Cells(0).Value)})
                Assert.True(cerca.IsDisposed)
                Assert.Equal("Vite M6", Ctl(Of ComboBox)(f, "CboProdotto").Text)
                Clic(f, "cmdSaveProdotti_Click")
                ' Adding Vite M6 as a part adds its price to the kit: 2,00 + 0,50 = 2,50.
                Assert.Equal("2,50", Ctl(Of TextBox)(f, "txtPrezzo").Text)
                Clic(f, "cmdSave_Click")
            End Using
            Assert.Equal("Kit viti:Vite M6", Valore("SELECT CONCAT(p.nome, ':', c.nome) FROM Ass_ProdottoProdotti a JOIN Prodotto p ON p.idProdotto = a.Id_ProdottoPadre JOIN Prodotto c ON c.idProdotto = a.Id_Prodotto"))
            ' Both products share category, producer and unit. The 10% picked for purchase is
            ' stored as IdIvaAcquisto 2, and the sales VAT stays idIva 1.
            Assert.Equal(2L, Valore("SELECT COUNT(*) FROM Prodotto p JOIN Categoria c ON c.idCategoria = p.idCategoria JOIN Produttore r ON r.idProduttore = p.idProduttore " &
                                    "WHERE c.nome = 'Viti' AND r.nome = 'Acme' AND p.idIva = 1 AND p.IdIvaAcquisto = 2 AND p.idMisura = 1"))

            ' Copia with an existing id saves a new product named with the suffix _1 and the same
            ' parts. The LIKE escapes the underscore so it is not a wildcard.
            Using f As New FrmProdotti With {.IdProdotto = CInt(Valore("SELECT idProdotto FROM Prodotto WHERE nome = 'Kit viti'")), .Copia = True}
                f.Show()
                Clic(f, "cmdSave_Click")
            End Using
            Assert.Equal("Kit viti_1:Vite M6", Valore("SELECT CONCAT(p.nome, ':', c.nome) FROM Ass_ProdottoProdotti a JOIN Prodotto p ON p.idProdotto = a.Id_ProdottoPadre JOIN Prodotto c ON c.idProdotto = a.Id_Prodotto WHERE p.nome LIKE '%\_1'"))
            Valore("INSERT INTO Ordine (tipologia, dataOrdine, IdValuta) VALUES (3, NOW(), 1)")
            ' Kit viti is used in an order, so its delete below is refused. Dado has no category
            ' or producer.
            Valore("INSERT INTO ProdottoOrdine (idOrdine, idProdotto, nome, qta) SELECT MAX(o.idOrdine), (SELECT idProdotto FROM Prodotto WHERE nome = 'Kit viti'), 'Kit viti', 1 FROM Ordine o")
            Valore("INSERT INTO Prodotto (nome, tipologia, idIva, idMisura) VALUES ('Dado', 1, 1, 1)")
            Using f As New FrmEleProdotti
                f.Show()
                f.LoadGriglia()
                Dim g = Griglia(f).DGGridView
                ' The list is sorted by name, and Dado shows an empty category.
                Assert.Equal({"Dado", "Kit viti", "Kit viti_1", "Vite M6"}, Colonna(g, 1))
                Assert.Equal({"", "Viti", "Viti", "Viti"}, Colonna(g, 5))
                Scegli(Ctl(Of ComboBox)(f, "cbo_CercaPer"), "Produttore")
                Testo(f, "txtCerca", "acm")
                Clic(f, "btn_cerca_Click")
                ' The producer search for "acm" matches the three Acme products, not Dado.
                Assert.Equal(3, g.Rows.Count)
                Scegli(Ctl(Of ComboBox)(f, "cbo_CercaPer"), "Nome")
                Testo(f, "txtCerca", "kit")
                Clic(f, "btn_cerca_Click")
                Assert.Equal({"Kit viti", "Kit viti_1"}, Colonna(g, 1))
                ' Uguale a makes the search exact but still case-insensitive: "kit viti" matches
                ' Kit viti but not Kit viti_1.
                Scegli(Ctl(Of ComboBox)(f, "cbo_Cercatipo"), "Uguale a")
                Testo(f, "txtCerca", "kit viti")
                Clic(f, "btn_cerca_Click")
                Assert.Equal({"Kit viti"}, Colonna(g, 1))
                Clic(f, "dgLista_CmdEliminaClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = 0, .IdValue = CStr(g.Rows(0).Cells(0).Value)})
                Assert.Equal("Impossibile eliminare il prodotto!", ui.Messaggi.Last)
                Testo(f, "txtCerca", "")
                ' An empty text lists all four again, even with Uguale a still chosen. Row 0 is
                ' then Dado, which has no links and is deleted.
                Clic(f, "btn_cerca_Click")
                Assert.Equal({"Dado", "Kit viti", "Kit viti_1", "Vite M6"}, Colonna(g, 1))
                Clic(f, "dgLista_CmdEliminaClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = 0, .IdValue = CStr(g.Rows(0).Cells(0).Value)})
                Assert.Equal({"Kit viti", "Kit viti_1", "Vite M6"}, Colonna(g, 1))
            End Using
            Assert.Equal("Kit viti,Kit viti_1,Vite M6", Valore("SELECT GROUP_CONCAT(nome ORDER BY nome) FROM Prodotto"))
        End Using
    End Sub
    ''' <summary>Fills the fields (name=value;...), adds the item, then deletes its row by its delete icon.</summary>
    Private Shared Sub AggiungiEdElimina(f As Form, campi As String, tabella As String, colonna As String, ui As TestUi)
        ' Each name=value pair sets a combo by its item text, checks a radio button whatever the
        ' value, or sets a control's text. The first value is the key used to find the new item in
        ' the table and in the grid, for example 7% for FrmIva. The save must show no message, and
        ' clicking column 1 of the item's row deletes it.
        f.Show()
        Dim nome As String = Nothing
        For Each c In campi.Split(";"c).Select(Function(x) x.Split("="c))
            Dim campo = Ctl(Of Control)(f, c(0))
            If TypeOf campo Is ComboBox Then
                Scegli(CType(campo, ComboBox), c(1))
            ElseIf TypeOf campo Is RadioButton Then
                CType(campo, RadioButton).Checked = True
            Else
                campo.Text = c(1)
            End If
            If nome Is Nothing Then nome = c(1)
        Next
        Clic(f, "cmdSaveIndirizzi_Click")
        Assert.Empty(ui.Messaggi)
        Assert.Equal(1L, Valore("SELECT COUNT(*) FROM " & tabella & " WHERE " & colonna & " = @n", nome))
        Dim g = Ctl(Of DataGridView)(f, "dgrLista")
        Dim riga = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Utility.TryParse(c.Value, "") = nome)).Index
        Clic(f, "dgrLista_CellClick", New DataGridViewCellEventArgs(1, riga))
        Assert.Equal(0L, Valore("SELECT COUNT(*) FROM " & tabella & " WHERE " & colonna & " = @n", nome))
        f.Close()
    End Sub

    <Theory>
    <InlineData("FrmIva", "txtNome=7%;txtDescrizione=Iva 7%;txtTasso=7", "Iva", "nome")>
    <InlineData("FrmNazioni", "txtNome=Norvegia;txtSigla=NO", "Bas_Nazioni", "DesNazione")>
    <InlineData("FrmSpese", "txtNome=Trasporto;txtImporto=10,00;cboIva=22%", "Bas_Spese", "DesSpese")>
    <InlineData("FrmMovimenti", "txtCausale=Omaggio;txtCodice=OM;radDown=1", "TipoMovimento", "causale")>
    <InlineData("FrmListini", "txtNome=Rivenditori;txtPercentuale=10", "Bas_Listini", "DesListino")>
    <InlineData("FrmRegimi", "txtNome=Forfettario;txtTestoStampa=Regime forfettario", "Bas_Regimi", "EtichettaRegime")>
    <InlineData("FrmNumerazioneDocumenti", "txtNome=B;cboTipoDocumento=Fattura", "Bas_NumerazioneDocumenti", "NameNumDoc")>
    Public Sub TableItemIsAddedAndDeleted(form As String, campi As String, tabella As String, colonna As String)
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ' The form class is created by name from the application's assembly, so each listed
            ' form needs a constructor without parameters.
            AggiungiEdElimina(CType(Activator.CreateInstance(GetType(FrmIva).Assembly.GetType("GestionaleSemplice." & form)), Form), campi, tabella, colonna, ui)
        End Using
    End Sub

    ''' <summary>The rate being edited follows a sort of the list: the save changes that rate and no other.</summary>
    <Fact>
    Public Sub VatRateEditedAfterSortingTheListIsTheOneSaved()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using f As New FrmIva
                f.Show()
                Dim g = Ctl(Of DataGridView)(f, "dgrLista")
                ' Loads the row showing 10% for editing, then sorts descending by column 0 so the
                ' rows move before the save.
                Clic(f, "dgrLista_CellDoubleClick", New DataGridViewCellEventArgs(4, g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(4).Value) = "10%").Index))
                g.Sort(g.Columns(0), System.ComponentModel.ListSortDirection.Descending)
                Testo(f, "txtDescrizione", "Iva dieci")
                Clic(f, "cmdSaveIndirizzi_Click")
            End Using
            ' Ordered by idIva, only the second rate (the 10% one) has the new description; the
            ' others keep theirs.
            Assert.Equal("Iva 22%,Iva dieci,Iva 5%,Iva 4%", Valore("SELECT GROUP_CONCAT(descrizione ORDER BY idIva) FROM Iva WHERE idIva <= 4"))
        End Using
    End Sub

    <Theory>
    <InlineData(Utility.Tabella.Vettori, "Vettore", "nome")>
    <InlineData(Utility.Tabella.Produttori, "Produttore", "nome")>
    <InlineData(Utility.Tabella.Porto, "Bas_PortoTrasporto", "DesPorto")>
    <InlineData(Utility.Tabella.IncaricatoTrasporto, "Bas_IncaricatoTrasporto", "DesIncTras")>
    <InlineData(Utility.Tabella.CasualiTrasporto, "Bas_CausaliTrasporto", "DesCauTras")>
    <InlineData(Utility.Tabella.AspettoBeni, "Bas_AspettoBeni", "DesAspBeni")>
    <InlineData(Utility.Tabella.Valute, "Bas_Valute", "Descrizione")>
    <InlineData(Utility.Tabella.UnitaMisura, "Misura", "sigla")>
    <InlineData(Utility.Tabella.TipologiaDDT, "Bas_TipoDDT", "DesTipoDdt")>
    <InlineData(Utility.Tabella.MetodiPagamento, "TipoPagamento", "nome")>
    <InlineData(Utility.Tabella.ContoSpese, "Bas_ContoSpese", "DesContoSpese")>
    Public Sub TabelleItemIsAddedAndDeleted(tabella As Utility.Tabella, nomeTabella As String, colonna As String)
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ' Every table in FrmTabelle takes the same name and description fields; Prova is
            ' looked up in the given column.
            AggiungiEdElimina(New FrmTabelle With {.Tabella = tabella}, "txtNome=Prova;txtDescrizione=P", nomeTabella, colonna, ui)
        End Using
    End Sub

    <Fact>
    Public Sub NumberingInUseIsNotDeleted()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ' An order uses the lowest numbering id, so clicking that row's delete cell is refused
            ' with a message about linked documents, and the row stays.
            Valore("INSERT INTO Ordine (tipologia, dataOrdine, IdValuta, IdNumDoc) SELECT 1, NOW(), 1, MIN(IdNumDoc) FROM Bas_NumerazioneDocumenti")
            Dim id = Valore("SELECT MIN(IdNumDoc) FROM Bas_NumerazioneDocumenti")
            Using f As New FrmNumerazioneDocumenti
                f.Show()
                Dim g = Ctl(Of DataGridView)(f, "dgrLista")
                Dim riga = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) Utility.TryParse(r.Cells(0).Value, 0) = CInt(id)).Index
                Clic(f, "dgrLista_CellClick", New DataGridViewCellEventArgs(1, riga))
            End Using
            Assert.Contains("documenti associati", ui.Messaggi.Single)
            Assert.Equal(1L, Valore("SELECT COUNT(*) FROM Bas_NumerazioneDocumenti WHERE IdNumDoc = @i", id))
        End Using
    End Sub
    <Fact>
    Public Sub CustomerMenusOpenNewDocumentsAndListsForTheCustomer()
        Using db As New TestDb, ui As New TestUi(DialogResult.No)
            Valore("INSERT INTO Cliente (nome, cognome, attivo) VALUES ('Anna', 'Verdi', 1), ('Bruno', 'Bianchi', 1)")
            Dim idVerdi = CInt(Valore("SELECT idCliente FROM Cliente WHERE cognome = 'Verdi'"))
            Dim aperti As New List(Of String), visti As New HashSet(Of Form)
            ' Closes each form the menus open. If a form opens modally, PerformClick returns only
            ' after a tick closes it. visti.Add is true only the first time a form is seen, so
            ' each form is recorded once; forms of other types are only marked as seen.
            Dim chiudi As New Timer With {.Interval = 100}
            AddHandler chiudi.Tick, Sub()
                                        For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso visti.Add(x)).ToList
                                            If TypeOf d Is Fattura Then
                                                Dim fa = CType(d, Fattura)
                                                ' Records tipologia, IdSottoTipoFattura and the
                                                ' selected customer of each new document form.
                                                aperti.Add(fa.tipologia & "/" & fa.IdSottoTipoFattura & "/" & fa.idSelCliente)
                                            ElseIf TypeOf d Is FrmEleDocAttivi OrElse TypeOf d Is FrmEleOrdini Then
                                                aperti.Add(d.GetType.Name & "/" & Utility.TryParse(Ctl(Of ComboBox)(d, "CboCliente").SelectedValue, 0))
                                            Else
                                                Continue For
                                            End If
                                            d.Close()
                                        Next
                                    End Sub
            chiudi.Start()
            Using f As New FrmEleClienti
                f.Show()
                Dim g = Griglia(f).DGGridView
                Dim riga = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(1).Value) = idVerdi).Index
                ' Selecting a cell of Verdi's row makes Verdi the customer that every menu item
                ' acts on.
                Clic(f, "dgLista_CellClick", New ZalmeLia.ZalmeLiaArgs With {.RowIndex = riga, .ColumnIndex = 4})
                For Each menu In {"MenuNuovo", "MenuVisualizza"}
                    ' The context menus are private fields, read by reflection. Items are clicked
                    ' in menu order, which is the order of the expected list.
                    For Each voce As MenuItem In CType(f.GetType.GetField(menu, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ContextMenu).MenuItems
                        voce.PerformClick()
                    Next
                Next
            End Using
            chiudi.Stop()
            ' Every form seen is disposed, including those closed by the timer.
            For Each d In visti
                d.Dispose()
            Next
            Dim c = "/" & idVerdi
            ' Every entry ends with Verdi's id: seven document forms, then the two list forms.
            Assert.Equal({"1/3" & c, "1/1" & c, "1/4" & c, "1/2" & c, "6/0" & c, "10/0" & c, "7/0" & c, "FrmEleDocAttivi" & c, "FrmEleOrdini" & c}, aperti.ToArray)
        End Using
    End Sub
    <Fact>
    Public Sub BillingGroupIsSavedWithItsProducts()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Valore("INSERT INTO Prodotto (nome, tipologia, idIva, idMisura, prezzo) VALUES ('Vite', 1, 1, 1, 0.5), ('Dado', 1, 1, 1, 0.2)")
            Using f As New FrmGruppiFatturazione
                f.Show()
                Testo(f, "txtNomeGruppo", "Kit")
                ' Saving a group with no products is refused with a message about them.
                Clic(f, "cmdSave_Click")
                Assert.Contains("Prodotti", ui.Messaggi.Single)
                For Each nome In {"Vite", "Dado"}
                    Scegli(Ctl(Of ComboBox)(f, "CboProdotto"), nome)
                    Testo(f, "txtQta", "2")
                    Scegli(Ctl(Of ComboBox)(f, "cboIva"), "22%")
                    ' Each product is added to the group's list with quantity 2 and 22% VAT before
                    ' the group save.
                    Clic(f, "cmdSaveIndirizzi_Click")
                Next
                Clic(f, "cmdSave_Click")
            End Using
            Assert.Equal("Gruppo creato con successo!", ui.Messaggi.Last)
            ' Quantities come back with two decimals, and names are sorted, hence Dado before
            ' Vite.
            Assert.Equal("Dado 2.00,Vite 2.00", Valore("SELECT GROUP_CONCAT(CONCAT(p.nome, ' ', d.qta) ORDER BY p.nome) FROM Bas_GruppiFatturazione g JOIN Bas_GruppiFatturazioneProdotti d ON d.IdGruppoFat = g.IdGruppoFat JOIN Prodotto p ON p.idProdotto = d.idProdotto WHERE g.DesGruppoFat = 'Kit'"))
        End Using
    End Sub
End Class
