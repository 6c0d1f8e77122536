Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
''' <summary>
''' Towns (Comune) with their province and region. Grid columns by index: 0 hidden id, 1 delete
''' icon, 2 edit icon, 3 Nome, 4 CAP, 5 Prov., 6 Regione, 7 Nazione, 8 Cod. Catastale, 9 Attivo,
''' 10 hidden IDProvincia, 11 hidden idNazione.
''' </summary>
Public Class FrmComuni
    ''' <summary>-1 means add mode; otherwise the grid row index being edited.</summary>
    Private RowEdit As Integer
    Private RowEditRow As DataGridViewRow
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows, so the index of the row being edited is read again from the kept row
        ' reference. After LoadLista the reference is stale, but ClearForm has already set RowEdit
        ' to -1, so this line is skipped.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    Private btnEsci As Button

    ''' <summary>
    ''' Binds the country combo to the Key/Value list from RepoNazioni. The display and value
    ''' members are set before DataSource is assigned.
    ''' </summary>
    Private Sub LoadNazioni()
        cboNazione.DisplayMember = "Value"
        cboNazione.ValueMember = "Key"
        Dim rp As New RepoNazioni
        cboNazione.DataSource = rp.ListaNazioni()
        rp = Nothing
    End Sub

    ''' <summary>Every province, shown with its sigla and region.</summary>
    Private Sub LoadProvince()
        cboProvincia.DisplayMember = "Value"
        cboProvincia.ValueMember = "Key"
        Using db As New GSDataModel
            ' The first projection runs in the database. After ToList, each province's text is
            ' built in memory as "Nome (Sigla) - Regione", keyed by IDProvincia.
            Dim lista = (From p In db.Provincia Order By p.Nome
                         Select p.IDProvincia, p.Nome, p.Sigla, Regione = p.Regione.Nome).ToList.
                         Select(Function(p) New KeyValuePair With {.Key = p.IDProvincia, .Value = p.Nome & " (" & p.Sigla & ") - " & p.Regione}).ToList
            ' The blank first entry has key 0, so a town can be left without a province. The save
            ' turns 0 into a null IDProvincia.
            lista.Insert(0, New KeyValuePair With {.Key = 0, .Value = ""})
            cboProvincia.DataSource = lista
        End Using
    End Sub

    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' A double-click on the header row arrives with RowIndex -1 and is ignored.
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' Column 1 is the delete icon.
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                ' The id comes from hidden column 0; a value that cannot be parsed becomes 0.
                Dim id As Integer = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                Using db As New GSDataModel
                    db.Comune.Remove(db.Comune.Find(id))
                    db.SaveChanges()
                End Using
                ' The grid row is removed only after SaveChanges succeeds. A DbUpdateException
                ' leaves the row and counter untouched and shows the message below.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                ' The counter is decremented in place instead of being recounted from the grid.
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ' RemoveAt shifts the indexes of the rows below, so RowEdit is reset.
                ClearForm()
                ' The other forms that list towns are refreshed only after the database delete.
                AggiornaListeComuni()
            End If
            ' Column 2 is the edit icon; it enters edit mode the same way a double-click does.
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If
        Catch ex As Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            ' Nothing is written unless the name, country and duplicate checks pass.
            If Not DatiObbligatori() Then Exit Sub
            ' 0 means the blank province entry or a value that cannot be parsed.
            Dim idProvincia As Integer = Utility.TryParse(cboProvincia.SelectedValue, 0)
            Using db As New GSDataModel
                Dim comune As Comune
                ' RowEdit -1 inserts a new Comune. Otherwise the entity is loaded by the id in
                ' hidden column 0 of the edited row.
                If RowEdit = -1 Then
                    comune = db.Comune.Add(New Comune)
                Else
                    comune = db.Comune.Find(Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0))
                End If
                comune.Nome = Utility.TryParse(txtNome.Text, "")
                comune.CAP = Utility.TryParse(txtCap.Text, "")
                ' The cadastral code is always stored in upper case.
                comune.CodCatastale = Utility.TryParse(txtCodCatastale.Text, "").ToUpper
                ' A new Integer? with no value stores a null province instead of 0.
                comune.IDProvincia = If(idProvincia = 0, New Integer?, idProvincia)
                ' The country id is stored as a Short; 0 if the combo value cannot be parsed.
                comune.idNazione = Utility.TryParse(cboNazione.SelectedValue, CShort(0))
                comune.Attivo = chkAttivo.Checked
                ' One SaveChanges covers both the insert and the update path.
                db.SaveChanges()
            End Using
            ' LoadLista rebuilds the rows, so ClearForm must follow it to drop the stale RowEdit.
            LoadLista()
            ClearForm()
            AggiornaListeComuni()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the RepoComuni cache and asks the default instances of the customer and supplier
    ''' forms to reload their town lists, so a change made here shows up there.
    ''' </summary>
    Private Sub AggiornaListeComuni()
        RepoComuni.ResetComuni()
        FrmClienti.RefreshListaComuni()
        FrmFornitori.RefreshListaComuni()
    End Sub

    ''' <summary>
    ''' Returns the form to add mode: RowEdit -1, empty fields, Italy as the country, blank
    ''' province, active ticked and the "Aggiungi" caption.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        txtCap.Text = ""
        txtCodCatastale.Text = ""
        Utility.SetDropDownValuePair(cboNazione, Utility.IdNazioneItalia)
        Utility.SetDropDownValuePair(cboProvincia, 0)
        chkAttivo.Checked = True
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Builds 12 columns in the order the class summary lists. LoadLista, fillDettaglio and
    ''' DatiObbligatori address cells by index, so the order must not change.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim colonna As New DataGridViewTextBoxColumn
        colonna.HeaderText = "id"
        colonna.Visible = False
        dgrLista.Columns.Add(colonna)

        Dim immagine As New DataGridViewImageColumn
        immagine.Width = 20
        immagine.Image = My.Resources.cancella
        immagine.Description = "Elimina"
        dgrLista.Columns.Add(immagine)

        immagine = New DataGridViewImageColumn
        immagine.Width = 20
        immagine.Image = My.Resources.edit
        immagine.Description = "Modifica"
        dgrLista.Columns.Add(immagine)

        ' Each tuple is a header text and a width in pixels.
        For Each c In {("Nome", 180), ("CAP", 60), ("Prov.", 50), ("Regione", 120), ("Nazione", 100), ("Cod. Catastale", 60), ("Attivo", 50)}
            colonna = New DataGridViewTextBoxColumn
            colonna.HeaderText = c.Item1
            colonna.Width = c.Item2
            dgrLista.Columns.Add(colonna)
        Next

        ' These hidden ids are read back by fillDettaglio to select the combos without matching
        ' display text.
        For Each c In {"IDProvincia", "idNazione"}
            colonna = New DataGridViewTextBoxColumn
            colonna.HeaderText = c
            colonna.Visible = False
            dgrLista.Columns.Add(colonna)
        Next
    End Sub

    ''' <summary>
    ''' Copies the chosen grid row into the edit fields and enters edit mode. It stores both the
    ''' index and the row, so dgrLista_Sorted can keep RowEdit valid.
    ''' </summary>
    Private Sub fillDettaglio(rowindex As Integer)
        Try
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            txtCap.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            txtCodCatastale.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(8).Value, "")
            ' The box is ticked only when the cell text is exactly "Si"; any other text, including
            ' empty, unticks it.
            chkAttivo.Checked = Utility.TryParse(dgrLista.Rows(rowindex).Cells(9).Value, "") = "Si"
            ' Combos are selected by key from hidden columns 10 and 11, not by the shown text.
            Utility.SetDropDownValuePair(cboProvincia, Utility.TryParse(dgrLista.Rows(rowindex).Cells(10).Value, 0))
            Utility.SetDropDownValuePair(cboNazione, Utility.TryParse(dgrLista.Rows(rowindex).Cells(11).Value, 0))
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gathers every failed check into one message and shows it once. Returns False so the caller
    ''' stops before touching the database.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim err As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then
            err &= vbNewLine & " - Inserire Nome"
        End If
        If Utility.TryParse(cboNazione.SelectedValue, 0) = 0 Then
            err &= vbNewLine & " - Selezionare Nazione"
        End If
        ' Towns may share a name, so name and CAP together must be new among the listed rows.
        For i As Integer = 0 To dgrLista.Rows.Count - 1
            ' The match is exact and case-sensitive. RowEdit <> i skips the row being edited:
            ' saving row 3 unchanged matches itself at i = 3 but is not reported.
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(txtNome.Text, "") AndAlso
                Utility.TryParse(dgrLista.Rows(i).Cells(4).Value, "") = Utility.TryParse(txtCap.Text, "") AndAlso RowEdit <> i Then
                err &= vbNewLine & " - Comune già presente"
                Exit For
            End If
        Next
        ' An empty message means every check passed.
        If Not err.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>The towns whose name contains the searched text or whose CAP starts with it.</summary>
    Private Sub LoadLista()
        Try
            ' The counter is reset first, so an early exit or an error leaves it at "0".
            lbl_numvoci.Text = "0"
            ' With no columns yet (before InitGriglia), CreateCells would build empty rows, so
            ' nothing is loaded.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Dim testo As String = Utility.TryParse(txtCerca.Text, "").Trim
            Using db As New GSDataModel
                ' Country names are loaded once into a dictionary and resolved per row in memory.
                Dim nazioni = db.Bas_Nazioni.ToDictionary(Function(n) n.IdNazione, Function(n) n.DesNazione)
                Dim lista = (From c In db.Comune
                             Order By c.Nome
                             Select c.IDComune, c.Nome, c.CAP, Prov = c.Provincia.Sigla, Regione = c.Provincia.Regione.Nome,
                                 c.CodCatastale, c.Attivo, c.IDProvincia, c.idNazione).ToList
                ' Filtered here: the MySQL provider sends Contains/StartsWith of a variable as a
                ' literal LIKE pattern.
                For Each c In lista.Where(Function(x) testo = "" OrElse x.Nome.IndexOf(testo, StringComparison.CurrentCultureIgnoreCase) >= 0 OrElse
                                              Utility.TryParse(x.CAP, "").StartsWith(testo))
                    ' CreateCells gives the row one cell per grid column, so indexes 0 to 11
                    ' exist.
                    Dim row As New DataGridViewRow
                    row.CreateCells(dgrLista)
                    row.Cells(0).Value = c.IDComune
                    ' Cells 1 and 2 are the delete and edit icons.
                    row.Cells(3).Value = Utility.TryParse(c.Nome, "")
                    row.Cells(4).Value = Utility.TryParse(c.CAP, "")
                    row.Cells(5).Value = Utility.TryParse(c.Prov, "")
                    row.Cells(6).Value = Utility.TryParse(c.Regione, "")
                    ' Shows an empty country when idNazione is null or not in the dictionary.
                    row.Cells(7).Value = If(c.idNazione.HasValue AndAlso nazioni.ContainsKey(c.idNazione.Value), nazioni(c.idNazione.Value), "")
                    row.Cells(8).Value = Utility.TryParse(c.CodCatastale, "")
                    ' A null Attivo is treated as False before it is turned into the cell text.
                    row.Cells(9).Value = Utility.ConvertBitToString(Utility.BoolToInt(Utility.TryParse(c.Attivo, False), 0))
                    row.Cells(10).Value = Utility.TryParse(c.IDProvincia, 0)
                    row.Cells(11).Value = Utility.TryParse(c.idNazione, 0)
                    dgrLista.Rows.Add(row)
                Next
            End Using
            ' Clears the default selection, so no row looks chosen after a reload.
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The list is rebuilt, so ClearForm follows to drop a row index that no longer holds.
    ''' </summary>
    Private Sub btnCerca_Click(sender As Object, e As EventArgs) Handles btnCerca.Click
        Me.Cursor = Cursors.WaitCursor
        LoadLista()
        ClearForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FrmComuni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The combos are filled before ClearForm sets their values.
            LoadNazioni()
            LoadProvince()
            ' InitGriglia must run before LoadLista, which exits when the grid has no columns.
            InitGriglia()
            LoadLista()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Drops edit mode without saving; the grid is left as it is.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Never added to Controls: it is only the CancelButton, so Esc closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

End Class
