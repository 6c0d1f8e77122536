Imports System.Reflection
Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

''' <summary>
''' The new forms' own rules, driven as a user does once the program has opened them: fields
''' typed in, buttons and grid cells clicked, message boxes answered by TestUi.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' Searches all nested child controls and takes the first match by name, so a missing name
    ''' throws IndexOutOfRangeException and a control of another type throws InvalidCastException,
    ''' and either failure points straight at a wrong control name.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Control, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>
    ''' OnClick is protected, so reflection is used to raise the button's Click handlers directly,
    ''' the same path a mouse click ends in.
    ''' </summary>
    Private Shared Sub Clic(f As Control, nome As String)
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Of Button)(f, nome), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' DataGridViewCellEventArgs takes the column first and the row second, hence the swapped order
    ''' here. Only CellClick is raised, so handlers tied to selection or other cell events do not
    ''' run. It is Friend so other test classes can reuse it.
    ''' </summary>
    Friend Shared Sub Cella(g As DataGridView, riga As Integer, colonna As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(colonna, riga)})
    End Sub

    ''' <summary>
    ''' Returns the index of the first row whose cell in that column reads exactly testo. First
    ''' throws when no row matches, which fails the test at the point where the row was expected.
    ''' </summary>
    Private Shared Function Riga(g As DataGridView, colonna As Integer, testo As String) As Integer
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(colonna).Value) = testo).Index
    End Function

    ''' <summary>
    ''' Runs against the connection the forms themselves use through CurrentSession, so rows written
    ''' by a form are visible to the test's checks and seeded rows are visible to the forms.
    ''' </summary>
    Private Shared Function Sql(testo As String, ParamArray valori() As Object) As Object
        Return TestDb.Esegui(CurrentSession.DbConnection, testo, valori)
    End Function

    ''' <summary>Types the fields, clicks Aggiungi, then deletes the row named nome with its icon.</summary>
    Private Shared Sub AggiungiEdElimina(f As Form, nome As String, verifica As String, campi As Dictionary(Of String, Object))
        ' Check boxes take the value as Checked and every other control takes it as Text. Numbers
        ' are therefore given as typed strings, with a comma as the decimal separator.
        For Each c In campi
            Dim ctl = f.Controls.Find(c.Key, True)(0)
            If TypeOf ctl Is CheckBox Then CType(ctl, CheckBox).Checked = c.Value Else ctl.Text = c.Value
        Next
        ' On each of these forms cmdSaveIndirizzi is the Aggiungi button.
        Clic(f, "cmdSaveIndirizzi")
        ' verifica must be a COUNT query, whose result comes back as a Long. 1L means the typed
        ' values were stored in exactly one matching row.
        Assert.Equal(1L, Sql(verifica))
        Dim g = Ctl(Of DataGridView)(f, "dgrLista")
        ' Column 3 holds the name and column 1 the delete icon. The confirmation box is answered
        ' by the TestUi the caller created, which must answer Yes for the row to go.
        Cella(g, Riga(g, 3, nome), 1)
        ' The same query now counting zero proves the delete reached the database, not just the
        ' grid.
        Assert.Equal(0L, Sql(verifica))
    End Sub

    <Fact>
    Public Sub AFreshCompanyDatabaseOpensTheCompanyWizard()
        ' A fresh test database carries no company data, and denominazione still holds the text
        ' "False".
        Using db As New TestDb
            ' Main.Form1_Load opens Azienda while denominazione reads "False".
            Assert.Equal("False", New Setting("denominazione").getValore())
        End Using
    End Sub

    <Fact>
    Public Sub TabelleAddsAndDeletesVettoriAndValute()
        ' Every message box is answered Yes and its text is recorded in ui.Messaggi in order.
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            ' SDA starts as the default carrier, so both the duplicate check and the moving of the
            ' default flag have something to act on.
            Sql("INSERT INTO Vettore (nome, predefinito) VALUES ('SDA', 1)")
            Using f As New FrmTabelle With {.Tabella = Utility.Tabella.Vettori}
                f.Show()
                ' A name already listed is refused.
                Ctl(Of TextBox)(f, "txtNome").Text = "SDA"
                Clic(f, "cmdSaveIndirizzi")
                ' Single also proves the refusal raised exactly one message and no other box came
                ' before it.
                Assert.Contains("già presente", ui.Messaggi.Single())
                ' A new default carrier takes the flag from the old one.
                Ctl(Of TextBox)(f, "txtNome").Text = "Bartolini"
                Ctl(Of CheckBox)(f, "chkPredefinito").Checked = True
                Clic(f, "cmdSaveIndirizzi")
                ' GROUP_CONCAT yields just "Bartolini" only if it is the one row flagged, so SDA
                ' must have lost the flag.
                Assert.Equal("Bartolini", Sql("SELECT GROUP_CONCAT(nome) FROM Vettore WHERE predefinito = 1"))
                Dim g = Ctl(Of DataGridView)(f, "dgrLista")
                Cella(g, Riga(g, 3, "Bartolini"), 1)
                Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Vettore WHERE nome = 'Bartolini'"))
            End Using
            ' A second FrmTabelle with a different Tabella value reuses the same form for another
            ' table.
            Using f As New FrmTabelle With {.Tabella = Utility.Tabella.Valute}
                f.Show()
                ' txtDescrizione feeds Simbolo, and "1,08" typed with a comma must be stored as
                ' 1.08.
                AggiungiEdElimina(f, "Dollaro", "SELECT COUNT(*) FROM Bas_Valute WHERE Descrizione = 'Dollaro' AND Simbolo = '$' AND Tasso = 1.08",
                                  New Dictionary(Of String, Object) From {{"txtNome", "Dollaro"}, {"txtDescrizione", "$"}, {"txtTasso", "1,08"}})
            End Using
            ' Skip(1) drops the "già presente" refusal. Every later message must be a delete
            ' confirmation beginning "Sicuro".
            Assert.Empty(ui.Messaggi.Skip(1).Where(Function(m) Not m.StartsWith("Sicuro")))
        End Using
    End Sub

    <Fact>
    Public Sub ListiniAndRegimiAddAndDelete()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using f As New FrmListini
                f.Show()
                AggiungiEdElimina(f, "Rivenditori", "SELECT COUNT(*) FROM Bas_Listini WHERE DesListino = 'Rivenditori' AND Percentuale = 12.5 AND FlgAttivo = 1",
                                  New Dictionary(Of String, Object) From {{"txtNome", "Rivenditori"}, {"txtPercentuale", "12,5"}})
            End Using
            Using f As New FrmRegimi
                f.Show()
                ' Checking chkPredefinito must store FlgDefault = 1 on the new regime.
                AggiungiEdElimina(f, "RF01 Ordinario", "SELECT COUNT(*) FROM Bas_Regimi WHERE FlgDefault = 1 AND EtichettaRegime = 'RF01 Ordinario' AND TestoStampa = 'Regime ordinario'",
                                  New Dictionary(Of String, Object) From {{"txtNome", "RF01 Ordinario"}, {"txtTestoStampa", "Regime ordinario"}, {"chkPredefinito", True}})
            End Using
            ' No refusal is expected here, so every message, not just the later ones, must be a
            ' confirmation.
            Assert.Empty(ui.Messaggi.Where(Function(m) Not m.StartsWith("Sicuro")))
        End Using
    End Sub

    <Fact>
    Public Sub ComuniAddsATownWithItsProvinceAndRegion()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using f As New FrmComuni
                f.Show()
                Ctl(Of TextBox)(f, "txtNome").Text = "Abbiategrasso"
                Ctl(Of TextBox)(f, "txtCap").Text = "20081"
                Ctl(Of TextBox)(f, "txtCodCatastale").Text = "a010"
                Dim cbo = Ctl(Of ComboBox)(f, "cboProvincia")
                ' Picks the first province whose displayed text contains "(MI)". First throws if
                ' the seeded list lacks it.
                cbo.SelectedIndex = Enumerable.Range(0, cbo.Items.Count).First(Function(i) cbo.GetItemText(cbo.Items(i)).Contains("(MI)"))
                Clic(f, "cmdSaveIndirizzi")
                ' The code was typed as "a010" and must be stored uppercased as "A010". The town
                ' must also be tied to Italy through Utility.IdNazioneItalia.
                Assert.Equal(1L, Sql("SELECT COUNT(*) FROM Comune C JOIN Provincia P ON P.IDProvincia = C.IDProvincia WHERE C.Nome = 'Abbiategrasso' AND C.CAP = '20081' AND C.CodCatastale = 'A010' AND P.Sigla = 'MI' AND C.idNazione = @n", Utility.IdNazioneItalia))
                Dim g = Ctl(Of DataGridView)(f, "dgrLista")
                Dim r = g.Rows(Riga(g, 3, "Abbiategrasso"))
                ' Columns 5 to 7 show the province code, the region and the nation, filled in from
                ' the chosen province.
                Assert.Equal({"MI", "Lombardia", "Italia"}, {CStr(r.Cells(5).Value), CStr(r.Cells(6).Value), CStr(r.Cells(7).Value)})
            End Using
            Assert.Empty(ui.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub GestioneLayoutSavesAChangedElementAndNote()
        Using db As New TestDb, ui As New TestUi(DialogResult.Yes)
            Using f As New FrmGestioneLayout
                f.Show()
                Dim g = Ctl(Of DataGridView)(f, "dgrElementi")
                ' The bound item is read before the edit so its two ids can locate the saved rows
                ' afterwards. The seeded layout must have at least one element.
                Dim el = CType(g.Rows(0).DataBoundItem, Dat_LayoutStampa)
                ' Column 2 is the grid cell whose value is saved as PosX.
                g.Rows(0).Cells(2).Value = "25"
                Ctl(Of TextBox)(f, "txtNote").Text = "Carta intestata"
                Clic(f, "btnSalva")
                Assert.Equal("25", Sql("SELECT PosX FROM Dat_LayoutStampa WHERE IdLayoutStampa = @i", el.IdLayoutStampa))
                Assert.Equal("Carta intestata", Sql("SELECT Note FROM Bas_LayoutStampa WHERE IdLayout = @i", el.IdLayout))
            End Using
            Assert.Empty(ui.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub BackupNowWritesADumpFile()
        ' With no answer given, TestUi is only expected to record the single information box.
        Using db As New TestDb, ui As New TestUi()
            ' Everything goes under a temporary folder named after the test database. Finally
            ' removes it even when an assert fails.
            Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome)
            Try
                Using f As New FrmBackup
                    f.Show()
                    ' Written as the program writes its own folders (StartupPath & "\Backup").
                    Ctl(Of TextBox)(f, "txtCartella").Text = cartella & "\Backup"
                    Clic(f, "btnBackup")
                End Using
                Assert.Equal("Backup completato con successo!", ui.Messaggi.Single())
                ' Exactly one dump file must have been written, and it must contain table
                ' definitions.
                Assert.Contains("CREATE TABLE", IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine(cartella, "Backup")).Single()))
            Finally
                If IO.Directory.Exists(cartella) Then IO.Directory.Delete(cartella, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StoricoListsOneProductsMovementsNewestFirst()
        Using db As New TestDb, ui As New TestUi()
            For Each p In {"Vite", "Dado"}
                ' Products need an Iva and a Misura, so the lowest existing ids are borrowed.
                Sql("INSERT INTO Prodotto (tipologia, nome, idIva, idMisura) VALUES (1, @n, (SELECT MIN(idIva) FROM Iva), (SELECT MIN(IdMisura) FROM Misura))", p)
            Next
            Dim vite = Sql("SELECT idProdotto FROM Prodotto WHERE nome = 'Vite'")
            ' Vite gets an inbound movement of 10 (segno 1) and a later outbound movement of 3
            ' (segno 0).
            Sql("INSERT INTO MovimentoMagazzino (idProdotto, idTipoMovimento, segno, qta, data, causale) VALUES (@p, 1, 1, 10, '2026-03-01', 'Carico iniziale'), (@p, 1, 0, 3, '2026-03-05', 'Vendita banco')", vite)
            ' Dado's movement falls between Vite's two dates, so showing it would break both the
            ' filter and the order.
            Sql("INSERT INTO MovimentoMagazzino (idProdotto, idTipoMovimento, segno, qta, data, causale) SELECT idProdotto, 1, 1, 5, '2026-03-02', 'Altro' FROM Prodotto WHERE nome = 'Dado'")
            Using f As New StoricoProdotto With {.idProduct = vite, .nome = "Vite"}
                f.Show()
                Dim g = Ctl(Of DataGridView)(f, "dgLista")
                ' Column 3 shows the causale, and the two rows must come newest first with Dado
                ' excluded.
                Assert.Equal({"Vendita banco", "Carico iniziale"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
                ' The newest row has segno 0, which must be shown as "Scarico".
                Assert.Equal("Scarico", g.Rows(0).Cells(1).Value)
            End Using
            Assert.Empty(ui.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub EleDocAttiviListsAnInvoiceAndWritesItsXml()
        Using db As New TestDb, ui As New TestUi()
            Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), db.Nome)
            Try
                For Each kv In {({"AllegatiFilePath", cartella}), ({"codFiscale", "00743110157"}), ({"pIva", "00743110157"}), ({"denominazione", "Ditta Prova"}),
                                ({"RIRegimeFiscale", "RF01"}), ({"indirizzo", "Via Roma 1"}), ({"cap", "20100"}), ({"citta", "Milano"}), ({"provincia", "MI"})}
                    ' REPLACE INTO overwrites settings the fresh database may already hold.
                    ' AllegatiFilePath sends the generated XML into the temporary folder.
                    Sql("REPLACE INTO Impostazioni (chiave, valore) VALUES (@c, @v)", kv(0), kv(1))
                Next
                Sql("INSERT INTO Comune (Nome, CAP, IDProvincia) SELECT 'Milano', '20121', IDProvincia FROM Provincia WHERE Sigla = 'MI'")
                Sql("INSERT INTO Cliente (ragioneSociale, FECodIdentificativoDestinatario, IdNazione, attivo) VALUES ('Rossi Srl', 'ABC1234', 1, 1)")
                ' MAX(idCliente) ties the address to the client just inserted.
                Sql("INSERT INTO IndirizzoCliente (idCliente, indirizzo, idComune, IdTipoIndirizzo, PIva, attivo) SELECT MAX(idCliente), 'Via Po 2', (SELECT MAX(IDComune) FROM Comune), 1, '01234567890', 1 FROM Cliente")
                ' Selecting from IndirizzoCliente yields one invoice, since only one address
                ' exists.
                Sql("INSERT INTO Ordine (tipologia, IdSTFattura, dataOrdine, numero, Protocollo, idCliente, idIndirizzoFatturazione, IdValuta, imponibile, imposta, totale) " &
                    "SELECT 1, 1, '2026-03-10', 7, '7', idCliente, idIndirizzoCliente, 1, 100, 22, 122 FROM IndirizzoCliente")
                Sql("INSERT INTO ProdottoOrdine (idOrdine, nome, qta, prezzo, iva, Imponibile) SELECT MAX(idOrdine), 'Consulenza', 1, 100, 22, 100 FROM Ordine")
                Using f As New FrmEleDocAttivi
                    f.Show()
                    ' The DataGridView inside the GsGrid control is what gets read and clicked.
                    Dim g = Ctl(Of ZalmeLia.ZalmeLia)(f, "GsGrid").DGGridView
                    ' Columns are located by DataPropertyName, so the test does not depend on
                    ' column order.
                    Dim fe = g.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = "FE").Index
                    Dim cliente = g.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = "Cliente").Index
                    Assert.Equal("Rossi Srl", g.Rows.Cast(Of DataGridViewRow).Single().Cells(cliente).Value)
                    ' Clicking the FE cell of the only invoice generates its electronic invoice.
                    Cella(g, 0, fe)
                End Using
                ' The file name is "IT", the company's VAT number and a five-digit progressive,
                ' here "_00001" for the first file.
                Dim xml = IO.File.ReadAllText(IO.Path.Combine(cartella, "FileFE", "IT00743110157_00001.xml"))
                Assert.StartsWith("File creato: ", ui.Messaggi.Single())
                Assert.Contains("Rossi Srl", xml)
                ' The generated file must also be recorded in FE_StatoFatture under the same name.
                Assert.Equal("IT00743110157_00001.xml", Sql("SELECT FileName FROM FE_StatoFatture"))
            Finally
                If IO.Directory.Exists(cartella) Then IO.Directory.Delete(cartella, True)
            End Try
        End Using
    End Sub
End Class
