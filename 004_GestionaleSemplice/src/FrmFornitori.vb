' Lists, searches, pages, sorts, creates, edits and deletes suppliers (Fornitore) together with
' their addresses. The list comes one page at a time from a stored procedure into dgLista.
' Clicking a row loads that supplier into the detail panel through RepoFornitori and its addresses
' into dgrIndirizzi. Address changes stay in the grid until cmdSave_Click: each grid row carries
' its ClsIndirizzi object in a hidden cell, and ids of removed saved addresses collect in
' ListaDelIndirizzi; the save then writes the supplier, its addresses and those deletions in one
' Entity Framework transaction. State shared across handlers: idNumber (0 means a new supplier),
' RowIndexIndirizzo (-1 means a new address), ModificaIndirizzo (an address edit is pending) and
' orderBy. The CAP, province and comune controls update one another through handlers that are
' detached and reattached so they do not trigger each other in a loop.
Imports GestionaleSempliceDataModels
Public Class FrmFornitori

    ''' <summary>
    ''' Sort spec kept as "column|direction"; LoadGriglia turns the pipe into a space, so
    ''' "idFornitore|ASC" is sent as "idFornitore ASC". A header click replaces it with that
    ''' column's Tag.
    ''' </summary>
    Dim orderBy As String = "idFornitore|ASC"

    ''' <summary>
    ''' Any failure while filling the nation combo is swallowed, so the form still opens, with an
    ''' empty combo.
    ''' </summary>
    Public Sub LoadNazioni()
        Try
            LoadCbo.LoadNazioni(CboNazione)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub loadCboFiltri()
        Try
            ' Each pair is (value sent as @CercaPer, label shown). The first pair is blank, so the
            ' combo can show no field; its empty value is then what LoadGriglia sends. The spaces
            ' around the column names are passed on unchanged.
            Dim items As New List(Of Tuple(Of String, String))
            items.Add(New Tuple(Of String, String)("", ""))
            items.Add(New Tuple(Of String, String)(" ragioneSociale ", "Ragione Sociale"))
            items.Add(New Tuple(Of String, String)(" piva ", "Partita Iva"))
            items.Add(New Tuple(Of String, String)(" idFornitore ", "Codice Fornitore"))

            With cbo_CercaPer
                .Items.Clear()
                ' Bound to a list of Tuple: the label shown comes from Item2, and SelectedValue
                ' returns Item1.
                .DisplayMember = "Item2"
                .ValueMember = "Item1"
                .DataSource = items
            End With
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the eight list columns. Their order must match the cell order that LoadGriglia fills,
    ''' and dgLista_CellClick reads the supplier id back from column 0. Cognome and Nome are hidden
    ''' but still filled.
    ''' </summary>
    Private Sub InitGriglia()

        dgLista.Rows.Clear()
        dgLista.Columns.Clear()

        Dim textcolumn As New DataGridViewTextBoxColumn

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Codice Fornitore"
        ' The Tag holds the sort spec for this column, and dgLista_ColumnHeaderMouseClick flips it
        ' between ASC and DESC after each click.
        textcolumn.Tag = "idFornitore|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Cognome"
        textcolumn.Tag = "Cognome|ASC"
        textcolumn.Visible = False
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Nome"
        textcolumn.Visible = False
        textcolumn.Tag = "Nome|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Ragione Sociale"
        textcolumn.Width = 200
        textcolumn.Tag = "RagioneSociale|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Partita Iva"
        textcolumn.Tag = "piva|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Codice Fiscale"
        textcolumn.Tag = "cf|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Telefono"
        textcolumn.Tag = "tel|ASC"
        dgLista.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Cellulare"
        textcolumn.Tag = "cell|ASC"
        dgLista.Columns.Add(textcolumn)
    End Sub

    ''' <summary>
    ''' Fixed address-grid layout: 0 is hidden and holds the ClsIndirizzi object, 1 is the delete
    ''' icon, 2 the edit icon, 3 to 6 are text and 7 is Predefinito. dgrIndirizzi_CellClick tests
    ''' indices 1 and 2 and cmdSaveIndirizzi_Click writes Cells(7), so inserting a column shifts all
    ''' of these.
    ''' </summary>
    Private Sub InitGrigliaIndirizzi()

        dgrIndirizzi.Rows.Clear()
        dgrIndirizzi.Columns.Clear()

        Dim textcolumn As New DataGridViewTextBoxColumn

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "ClsIndirizzo"
        textcolumn.Visible = False
        dgrIndirizzi.Columns.Add(textcolumn)

        Dim imagecolumn As New DataGridViewImageColumn

        imagecolumn.Width = 20
        imagecolumn.Image = My.Resources.cancella
        imagecolumn.Description = "Elimina"
        dgrIndirizzi.Columns.Add(imagecolumn)

        imagecolumn = New DataGridViewImageColumn
        imagecolumn.Width = 20
        imagecolumn.Image = My.Resources.edit
        imagecolumn.Description = "Modifica"
        dgrIndirizzi.Columns.Add(imagecolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Indirizzo"
        dgrIndirizzi.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Citta"
        dgrIndirizzi.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Cap"
        textcolumn.Width = 60
        dgrIndirizzi.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Prov."
        textcolumn.Width = 60
        dgrIndirizzi.Columns.Add(textcolumn)

        textcolumn = New DataGridViewTextBoxColumn
        textcolumn.HeaderText = "Predefinito"
        textcolumn.Width = 90
        dgrIndirizzi.Columns.Add(textcolumn)

    End Sub

    ''' <summary>
    ''' Reloads the comune list from the current CAP, or from the province when the CAP is empty,
    ''' following LoadComuniResidenza's order of precedence.
    ''' </summary>
    Public Sub RefreshListaComuni()
        LoadComuniResidenza(txtCapIndirizzi.Text, txtProvIndirizzi.Text)
    End Sub

    ''' <summary>
    ''' Nothing happens until InitGriglia has built the columns; without columns, CreateCells would
    ''' produce rows with no cells to fill.
    ''' </summary>
    Private Sub LoadGriglia()
        If dgLista.Columns.Count <> 0 Then

            Dim ds As New DataSet
            With New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ListaFornitoriPaging", CurrentSession.DbConnection)
                .SelectCommand.CommandType = CommandType.StoredProcedure
                ' Val reads the page label as a number; text that is not numeric becomes 0.
                .SelectCommand.Parameters.AddWithValue("@intPage", Val(lbl_npage.Text))
                ' The page size of 50 appears again in the page-count division below, so the two
                ' must change together.
                .SelectCommand.Parameters.AddWithValue("@intPageSize", 50)
                .SelectCommand.Parameters.AddWithValue("@OrderBY", Utility.TryParse(orderBy, "").Replace("|", " "))
                ' loadCboFiltri must have run first, because calling ToString on a Nothing
                ' SelectedValue would throw.
                .SelectCommand.Parameters.AddWithValue("@CercaPer", cbo_CercaPer.SelectedValue.ToString())
                .SelectCommand.Parameters.AddWithValue("@CercaValore", txtCerca.Text.Trim().Replace("'", "''"))
                .SelectCommand.Parameters.AddWithValue("@idTipoAzione", 0)
                .Fill(ds)
            End With

            '*************************************
            '**** AGGIORNAMENTO GRIGLIA
            '*************************************
            dgLista.Rows.Clear()
            ' Each returned row becomes one grid row. Cells are filled in InitGriglia's column
            ' order, and each value goes through Utility.TryParse with "" as the fallback.
            If Not (ds Is Nothing) AndAlso ds.Tables.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim row As New DataGridViewRow
                    row.CreateCells(dgLista)
                    Dim colIndex As Integer = 0

                    row.Cells(colIndex).Value = Utility.TryParse(dr("idFornitore"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("Cognome"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("Nome"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("RagioneSociale"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("piva"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("cf"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("tel"), "")
                    colIndex += 1
                    row.Cells(colIndex).Value = Utility.TryParse(dr("cell"), "")

                    dgLista.Rows.Add(row)
                Next
            End If

            ' The total comes from intTotalHits on the first row. On an empty result, Rows(0)
            ' throws and the catch sets the page count to 0. Example: 101 hits gives Ceiling(101 /
            ' 50) = 3 pages.
            Dim totalRecord As Integer = 0
            Try
                totalRecord = Val(ds.Tables(0).Rows(0).Item("intTotalHits"))
                lbl_totpage.Text = Math.Ceiling(totalRecord / 50)
            Catch ex As Exception
                lbl_totpage.Text = 0
            End Try

            ' Prev is disabled on page 1. Next is disabled when the current page reaches the page
            ' count, which also covers a count of 0 on an empty result.
            Btn_PagePrev.Enabled = Not (Val(lbl_npage.Text) = 1)
            Btn_PageNext.Enabled = Not (Val(lbl_npage.Text) >= Val(lbl_totpage.Text))

            dgLista.ClearSelection()
            ' Every reload empties the detail panel and resets idNumber to 0, so an edit can never
            ' apply to a row that is no longer shown.
            ClearPanelDettagli()

            '*************************************
            '**** LABEL INFO RECORDS FOUND
            '*************************************
            If dgLista.Rows.Count = 0 Then
                txtCerca.BackColor = Color.LightCoral
                lblFiltro.Text = "nessun risultato"
            Else
                txtCerca.BackColor = Color.LightGreen
                Select Case totalRecord
                    Case 1
                        lblFiltro.Text = totalRecord & " risultato"
                    Case Else
                        lblFiltro.Text = totalRecord & " risultati"
                End Select
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads the addresses of supplier idNumber. Each row keeps its ClsIndirizzi object in cell 0,
    ''' so later edits change that object and cmdSave_Click reads the values back from it.
    ''' </summary>
    Private Sub LoadIndirizzi()
        If dgrIndirizzi.Columns.Count = 0 Then Exit Sub
        dgrIndirizzi.Rows.Clear()
        Dim listaruoli As List(Of ClsIndirizzi) = ClsIndirizzi.GetListaIndirizziFornitori(idNumber)

        If listaruoli.Count > 0 Then
            For Each indirizzo As ClsIndirizzi In listaruoli
                Dim row As New DataGridViewRow
                row.CreateCells(dgrIndirizzi)
                Dim colIndex As Integer = 0

                row.Cells(colIndex).Value = indirizzo
                ' Skipping 3 jumps over the two icon columns, whose cells show the image set on
                ' the column.
                colIndex += 3

                row.Cells(colIndex).Value = indirizzo.Indirizzo
                colIndex += 1
                row.Cells(colIndex).Value = indirizzo.Comune
                colIndex += 1
                row.Cells(colIndex).Value = indirizzo.Cap
                colIndex += 1
                row.Cells(colIndex).Value = indirizzo.SigProv
                colIndex += 1
                If indirizzo.predefinito Then
                    row.Cells(colIndex).Value = "Si"
                Else
                    row.Cells(colIndex).Value = "No"
                End If
                dgrIndirizzi.Rows.Add(row)
            Next
        End If
        dgrIndirizzi.ClearSelection()
    End Sub

    ''' <summary>
    ''' The order matters: LoadGriglia needs the dgLista columns and a filled cbo_CercaPer. The
    ''' search handlers are attached last, so filling the filter combo cannot start a search before
    ''' the grid is ready.
    ''' </summary>
    Private Sub FrmFornitori_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            LoadNazioni()

            InitGriglia()

            InitGrigliaIndirizzi()

            loadCboFiltri()

            LoadGriglia()

            LoadComuniResidenza("", "")

            AddHandler cbo_CercaPer.SelectedIndexChanged, AddressOf FunctionCerca
            AddHandler txtCerca.TextChanged, AddressOf FunctionCerca


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every change to the search resets to page 1, because the old page number may exceed the new
    ''' page count.
    ''' </summary>
    Private Sub FunctionCerca(sender As Object, e As EventArgs)
        Try
            lbl_npage.Text = "1"
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Id of the supplier shown in the detail panel; 0 means new. It decides between insert and
    ''' update in cmdSave_Click and whether cmdDelete_Click acts.
    ''' </summary>
    Dim idNumber As Integer

    Private Sub dgLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLista.CellClick
        ' Clicks on the header row arrive with RowIndex -1 and are ignored.
        If e.RowIndex = -1 Then Exit Sub

        Try

            idNumber = Utility.TryParse(dgLista.Rows(e.RowIndex).Cells(0).Value, 0)

            Dim fornitore As Fornitore = New RepoFornitori().getbyid(idNumber)

            txtNome.Text = fornitore.nome
            txtCognome.Text = fornitore.cognome
            txtRagioneSociale.Text = fornitore.ragioneSociale

            txtCodiceFiscale.Text = fornitore.cf
            txtPiva.Text = fornitore.piva

            txtTelefono.Text = fornitore.tel
            txtfax.Text = fornitore.fax
            txtCell.Text = fornitore.cell
            txtEmail.Text = fornitore.email
            txtPec.Text = fornitore.pec
            txtSito.Text = fornitore.website

            txtNote.Text = fornitore.note

            ' A supplier with no nation selects value 0 in the combo.
            Utility.SetDropDownValuePair(CboNazione, Utility.TryParse(fornitore.IdNazione, 0))
            ModificaIndirizzo = False
            ' A fresh deletion list, so address ids queued for a previously selected supplier are
            ' never applied to this one.
            ListaDelIndirizzi = New List(Of Integer)
            LoadIndirizzi()
            ClearIndirizzo()

            cmdSave.Text = "Modifica"
            cmdDelete.Enabled = True
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the panel into insert mode for a new supplier.
    ''' </summary>
    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles cmdNuovo.Click
        idNumber = 0
        cmdSave.Text = "Inserisci"
        ClearPanelDettagli()
    End Sub

    ''' <summary>
    ''' Resets the whole panel to insert mode: first tab, empty fields, an empty address grid and
    ''' editor, and idNumber 0.
    ''' </summary>
    Private Sub ClearPanelDettagli()
        TabControl.SelectedIndex = 0

        txtNome.Text = ""
        txtCognome.Text = ""
        txtRagioneSociale.Text = ""

        txtCodiceFiscale.Text = ""
        txtPiva.Text = ""

        ClearIndirizzo()
        ListaDelIndirizzi = New List(Of Integer)
        dgrIndirizzi.Rows.Clear()

        txtTelefono.Text = ""
        txtCell.Text = ""
        txtfax.Text = ""
        txtEmail.Text = ""
        txtPec.Text = ""
        txtSito.Text = ""

        txtNote.Text = ""

        Utility.SetDropDownValuePair(CboNazione, 0)

        idNumber = 0
        cmdSave.Text = "Inserisci"
        ' New and Save are enabled together from the result of Utility.CountFornitori, converted
        ' to Boolean. Delete stays off until a list row is clicked.
        cmdNuovo.Enabled = Utility.CountFornitori()

        cmdSave.Enabled = cmdNuovo.Enabled
        cmdDelete.Enabled = False
    End Sub

    Private Sub txtCerca_TextChanged(sender As Object, e As EventArgs)

        Try
            ' AndAlso binds tighter than OrElse, so this reads (longer than 4 characters AndAlso
            ' not the placeholder text) OrElse empty. The list reloads, and then the page label
            ' returns to 1.
            If txtCerca.Text.Length > 4 AndAlso txtCerca.Text <> "Cerca  Cognome Nome Ragione Sociale" OrElse txtCerca.Text.Length = 0 Then
                LoadGriglia()
                lbl_npage.Text = "1"
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Opens ready for a new supplier. The button is never placed on the form; it only serves as
    ''' CancelButton, so pressing Esc runs btnEsci_Click and closes the form.
    ''' </summary>
    Public Sub New(Ins As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cmdNuovo_Click(Nothing, Nothing)
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci

    End Sub

    Dim btnEsci As Button

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Database ids of saved addresses the user removed from the grid. They are deleted only when
    ''' the supplier is saved, and the list is reset whenever a supplier is loaded or the panel is
    ''' cleared.
    ''' </summary>
    Dim ListaDelIndirizzi As List(Of Integer)

    ''' <summary>
    ''' Column 1 deletes the row after confirmation; column 2 loads it into the address editor.
    ''' Other columns do nothing. Exceptions here are swallowed without a message.
    ''' </summary>
    Private Sub dgrIndirizzi_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrIndirizzi.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If

                ' Only rows that already exist in the database have an Id above 0. Rows added in
                ' this session just disappear from the grid.
                Dim idIndirizzo As Integer = CType(dgrIndirizzi.Rows.Item(e.RowIndex).Cells(0).Value, ClsIndirizzi).Id
                If idIndirizzo > 0 Then
                    ListaDelIndirizzi.Add(idIndirizzo)
                End If

                dgrIndirizzi.Rows.RemoveAt(e.RowIndex)
                ' Clearing the editor resets RowIndexIndirizzo to -1. Otherwise an edit in
                ' progress could target an index that, after the removal, belongs to a different
                ' address.
                ClearIndirizzo()
            End If

            If e.ColumnIndex = 2 Then
                fillIndirizzo(e.RowIndex)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' -1 means the editor is adding a new address; any other value is the grid row being edited.
    ''' </summary>
    Dim RowIndexIndirizzo As Integer
    ''' <summary>
    ''' Copies the row's ClsIndirizzi into the editor. Writing the CAP and province boxes can fire
    ''' their TextChanged handlers when those are attached, and those handlers reload CboComRes.
    ''' </summary>
    Private Sub fillIndirizzo(rowindex As Integer)
        Try
            Dim indirizzo As ClsIndirizzi = CType(dgrIndirizzi.Rows.Item(rowindex).Cells(0).Value, ClsIndirizzi)
            Utility.SetDropDownValuePair(CboComRes, Utility.TryParse(indirizzo.IdComune, 0))
            txtIndirizzoIndirizzi.Text = indirizzo.Indirizzo
            txtNoteIndirizzoIndirizzi.Text = indirizzo.Note
            txtCapIndirizzi.Text = indirizzo.Cap
            txtProvIndirizzi.Text = indirizzo.SigProv
            chkIndirizzoPredefinito.Checked = indirizzo.predefinito
            RowIndexIndirizzo = rowindex
            cmdSaveIndirizzi.Text = "Modifica"

            ' Marks a pending address edit, which cmdSave_Click commits before saving the
            ' supplier.
            ModificaIndirizzo = True

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' With RowIndexIndirizzo at -1 it builds a new row and a new ClsIndirizzi. Otherwise it reuses
    ''' the existing row and its object, changing them in place, so the Id of a saved address is
    ''' kept for the update.
    ''' </summary>
    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatoriIndirizzo() Then Exit Sub

            Dim indirizzo As New ClsIndirizzi
            Dim row As New DataGridViewRow
            If RowIndexIndirizzo = -1 Then
                row.CreateCells(dgrIndirizzi)
            Else
                row = dgrIndirizzi.Rows(RowIndexIndirizzo)
                indirizzo = CType(row.Cells(0).Value, ClsIndirizzi)
            End If
            indirizzo.Comune = CboComRes.Text
            ' DatiObbligatoriIndirizzo has already made sure SelectedValue is neither Nothing nor
            ' 0.
            indirizzo.IdComune = CType(CboComRes.SelectedValue, Integer)
            indirizzo.Indirizzo = Utility.TryParse(txtIndirizzoIndirizzi.Text, "")
            indirizzo.Cap = Utility.TryParse(txtCapIndirizzi.Text, "")
            indirizzo.SigProv = Utility.TryParse(txtProvIndirizzi.Text, "")
            indirizzo.Note = Utility.TryParse(txtNoteIndirizzoIndirizzi.Text, "")

            indirizzo.predefinito = chkIndirizzoPredefinito.Checked

            ' Only one address can be the default: checking it clears the flag and sets "No" on
            ' every other row. When adding (index -1), no existing row matches, so every existing
            ' row loses the flag. Example: while editing row 1 of three, rows 0 and 2 become "No".
            If indirizzo.predefinito Then
                For y As Integer = 0 To dgrIndirizzi.RowCount - 1 Step +1
                    If Not RowIndexIndirizzo = y Then
                        CType(dgrIndirizzi.Rows.Item(y).Cells(0).Value, ClsIndirizzi).predefinito = False
                        dgrIndirizzi.Rows(y).Cells(7).Value = "No"
                    End If
                Next
            End If

            Dim colIndex As Integer = 0

            ' Uses the same cell layout as LoadIndirizzi; for an existing row, this updates the
            ' grid directly.
            row.Cells(colIndex).Value = indirizzo
            colIndex += 3

            row.Cells(colIndex).Value = indirizzo.Indirizzo
            colIndex += 1
            row.Cells(colIndex).Value = indirizzo.Comune
            colIndex += 1
            row.Cells(colIndex).Value = indirizzo.Cap
            colIndex += 1
            row.Cells(colIndex).Value = indirizzo.SigProv
            colIndex += 1
            If indirizzo.predefinito Then
                row.Cells(colIndex).Value = "Si"
            Else
                row.Cells(colIndex).Value = "No"
            End If

            ' Only new rows are added to the grid, because existing rows were changed in place.
            If RowIndexIndirizzo = -1 Then
                dgrIndirizzi.Rows.Add(row)
            End If

            ' Ends the edit mode: RowIndexIndirizzo goes back to -1 and ModificaIndirizzo to
            ' False, which cmdSave_Click checks right after calling this handler.
            ClearIndirizzo()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the address editor to add mode.
    ''' </summary>
    Private Sub ClearIndirizzo()
        RowIndexIndirizzo = -1
        txtIndirizzoIndirizzi.Text = ""
        txtCapIndirizzi.Text = ""
        txtProvIndirizzi.Text = ""
        txtNoteIndirizzoIndirizzi.Text = ""
        CboComRes.Text = ""
        chkIndirizzoPredefinito.Checked = False
        Utility.SetDropDownValuePair(CboComRes, 0)
        cmdSaveIndirizzi.Text = "Aggiungi"
        ' This must come after the street box is cleared, because that change fires
        ' txtIndirizzoIndirizzi_TextChanged, which sets the flag back to True.
        ModificaIndirizzo = False
    End Sub

    ''' <summary>
    ''' Requires a non-blank street and a comune with a value other than 0, lists everything missing
    ''' in one message, and returns False when anything is missing.
    ''' </summary>
    Private Function DatiObbligatoriIndirizzo() As Boolean
        Dim MancanzaDati As String = ""
        If txtIndirizzoIndirizzi.Text.Trim.Equals("") Then
            MancanzaDati += "" & vbCrLf & " - Indirizzo"
        End If
        ' OrElse stops at Nothing, so the comparison with 0 only runs on a real value.
        If CboComRes.SelectedValue Is Nothing OrElse CboComRes.SelectedValue = 0 Then
            MancanzaDati += "" & vbCrLf & " - Citta"
        End If
        If Not MancanzaDati.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & MancanzaDati, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Collects every problem before showing one message. The denomination is always required. The
    ''' PIVA and CF checks, including the duplicate check, run only when the nation is Italy. Email
    ''' and PEC are checked for every nation.
    ''' </summary>
    Private Function DatiObbligatoriCliente() As Boolean

        Dim issue As String = ""
        Dim pi As String = txtPiva.Text.Trim
        Dim cf As String = txtCodiceFiscale.Text.Trim

        Dim denominazione As String = Utility.TryParse(txtRagioneSociale.Text, "")
        If denominazione = "" Then
            issue &= vbCrLf & " - Inserire Denominazione"
        End If

        If Utility.TryParse(CboNazione.SelectedValue, 0) = Utility.IdNazioneItalia Then

            If pi.Equals("") Then
                issue &= vbCrLf & " - Inserire Partita IVA"
            End If

            If Not pi = "" Then
                Dim PivaLen = Len(pi)
                ' An 11-character value is checked as a partita IVA, a 16-character value as a
                ' codice fiscale, and any other length is an error.
                Select Case PivaLen
                    Case 11
                        If Not PartitaIva.ValidatePartitaIva(pi) Then
                            issue &= vbCrLf & " - Partita Iva Errata"
                        End If
                    Case 16
                        If Not CodiceFiscale.CheckCodiceFiscale(pi) Then
                            issue &= vbCrLf & " - Partita Iva Errata"
                        End If
                    Case Else
                        issue &= vbCrLf & " - Partita Iva Errata"
                End Select

                ' Even when the format check has already failed, the duplicate check runs so the
                ' message can list both problems. A new supplier (idNumber 0) conflicts with any
                ' supplier that has the same PIVA; when editing, the supplier's own record is
                ' excluded.
                Using dbGS As New GestionaleSempliceDataModels.GSDataModel()

                    Dim cliente As Fornitore

                    If idNumber = 0 Then
                        cliente = (From c In dbGS.Fornitore
                                         Where c.piva = pi
                                         Select c).FirstOrDefault()
                    Else
                        cliente = (From c In dbGS.Fornitore
                                         Where c.piva = pi AndAlso Not c.idFornitore = idNumber
                                         Select c).FirstOrDefault()
                    End If
                    If Not cliente Is Nothing Then
                        issue &= vbCrLf & " - Partita Iva già associata ad altro fornitore"
                    End If

                End Using

            End If

            ' The CF is optional; when given, it follows the same length rules as the PIVA.
            If Not cf = "" Then
                Select Case Len(cf)
                    Case 11
                        If Not PartitaIva.ValidatePartitaIva(cf) Then
                            issue &= vbCrLf & " - Codice Fiscale Errato"
                        End If
                    Case 16
                        If Not CodiceFiscale.CheckCodiceFiscale(cf) Then
                            issue &= vbCrLf & " - Codice Fiscale Errato"
                        End If
                    Case Else
                        issue &= vbCrLf & " - Codice Fiscale Errato"
                End Select
            End If

        End If

        ' Email and PEC are optional; a problem is recorded only when the field is not empty and
        ' the checker rejects it.
        If txtEmail.Text <> "" And Not Utility.EmailAddressChecker(txtEmail.Text) Then
            issue &= vbCrLf & " - Email Errata"
        End If

        If txtPec.Text <> "" And Not Utility.EmailAddressChecker(txtPec.Text) Then
            issue &= vbCrLf & " - PEC Errata"
        End If


        If Not issue.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & issue, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Commits any pending address edit, validates, then updates or inserts in a transaction and
    ''' reloads the list. Any error reaches the outer catch, which shows it; in that case the list
    ''' is not reloaded and the panel keeps the user's input.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Example: the user typed a street but did not press Aggiungi. Saving first adds that
            ' address. If the comune is missing, the address message appears, ModificaIndirizzo
            ' stays True, and the check below stops the save.
            If ModificaIndirizzo Then
                cmdSaveIndirizzi_Click(Nothing, Nothing)
            End If

            If ModificaIndirizzo Then
                Exit Sub
            End If

            If Not DatiObbligatoriCliente() Then
                Exit Sub
            End If

            Dim nome As String = Utility.TryParse(txtNome.Text, "")
            Dim cognome As String = Utility.TryParse(txtCognome.Text, "")
            Dim rags As String = Utility.TryParse(txtRagioneSociale.Text, "")
            Dim piva As String = Utility.TryParse(txtPiva.Text, "")
            Dim cf As String = Utility.TryParse(txtCodiceFiscale.Text, "")
            Dim tel As String = Utility.TryParse(txtTelefono.Text, "")
            Dim fax As String = Utility.TryParse(txtfax.Text, "")
            Dim cell As String = Utility.TryParse(txtCell.Text, "")
            Dim mail As String = Utility.TryParse(txtEmail.Text, "")
            Dim pec As String = Utility.TryParse(txtPec.Text, "")
            Dim sito As String = Utility.TryParse(txtSito.Text, "")
            ' A nation value of 0 is stored as Nothing further down.
            Dim Nazione As Short = Utility.TryParse(CboNazione.SelectedValue, 0)
            Dim note As String = txtNote.Text

            ' A non-zero idNumber means an existing supplier is updated; 0 means a new one is
            ' inserted.
            If idNumber <> 0 Then

                Using db As New GestionaleSempliceDataModels.GSDataModel()
                    Using tx = db.Database.BeginTransaction()
                        Try

                            ' Loads the tracked entity, so the changes below are written by
                            ' SaveChanges. Its saved addresses are reached through the
                            ' IndirizzoFornitore navigation property.
                            Dim cl As Fornitore = (From c In db.Fornitore
                                          Where c.idFornitore = idNumber
                                          Select c).FirstOrDefault()

                            cl.nome = nome
                            cl.cognome = cognome
                            cl.ragioneSociale = rags
                            cl.piva = piva
                            cl.cf = cf
                            cl.tel = tel
                            cl.fax = fax
                            cl.cell = cell
                            cl.email = mail
                            cl.pec = pec
                            cl.website = sito
                            cl.note = note
                            cl.attivo = True

                            If Nazione = 0 Then
                                cl.IdNazione = Nothing
                            Else
                                cl.IdNazione = Nazione
                            End If

                            ' Each grid row is handled by its Id: a saved address (Id above 0) is
                            ' found among the supplier's addresses and overwritten; a new one (Id
                            ' 0) is added with idFornitore set to idNumber.
                            For y As Integer = 0 To dgrIndirizzi.RowCount - 1 Step +1
                                Dim indirizzo As ClsIndirizzi = CType(dgrIndirizzi.Rows.Item(y).Cells(0).Value, ClsIndirizzi)

                                If indirizzo.Id > 0 Then
                                    Dim indirizzoContatto As IndirizzoFornitore = (From m In cl.IndirizzoFornitore
                                                                          Where m.idIndirizzoFornitore = indirizzo.Id
                                                                          Select m).FirstOrDefault()

                                    indirizzoContatto.indirizzo = indirizzo.Indirizzo
                                    indirizzoContatto.note = indirizzo.Note
                                    indirizzoContatto.idFornitore = idNumber
                                    indirizzoContatto.idComune = indirizzo.IdComune
                                    indirizzoContatto.predefinito = indirizzo.predefinito
                                    indirizzoContatto.attivo = True

                                Else
                                    Dim indirizzoContatto As New GestionaleSempliceDataModels.IndirizzoFornitore

                                    indirizzoContatto.indirizzo = indirizzo.Indirizzo
                                    indirizzoContatto.note = indirizzo.Note
                                    indirizzoContatto.idFornitore = idNumber
                                    indirizzoContatto.idComune = indirizzo.IdComune
                                    indirizzoContatto.predefinito = indirizzo.predefinito
                                    indirizzoContatto.attivo = True

                                    db.IndirizzoFornitore.Add(indirizzoContatto)
                                End If

                            Next

                            ' The queued deletions are looked up by id in the same context, so a
                            ' single SaveChanges applies the updates, inserts and deletes
                            ' together.
                            For Each l As Integer In ListaDelIndirizzi
                                db.IndirizzoFornitore.Remove(
                                    (From m In db.IndirizzoFornitore
                                     Where m.idIndirizzoFornitore = l
                                     Select m).FirstOrDefault()
                            )
                            Next

                            db.SaveChanges()

                            tx.Commit()

                        Catch ex As Exception
                            ' Any failure rolls back the whole transaction and passes the
                            ' exception on to the outer catch.
                            tx.Rollback()
                            Throw
                        End Try

                    End Using

                End Using

                MessageBox.Show("Modifica effettuata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else

                ' Insert path: the supplier is saved first so the database assigns its id, then
                ' its addresses are added.
                Using db As New GestionaleSempliceDataModels.GSDataModel()
                    Using tx = db.Database.BeginTransaction()
                        Try

                            Dim cl As New Fornitore

                            cl.nome = nome
                            cl.cognome = cognome
                            cl.ragioneSociale = rags
                            cl.piva = piva
                            cl.cf = cf
                            cl.tel = tel
                            cl.fax = fax
                            cl.cell = cell
                            cl.email = mail
                            cl.pec = pec
                            cl.website = sito
                            cl.note = note

                            If Nazione = 0 Then
                                cl.IdNazione = Nothing
                            Else
                                cl.IdNazione = Nazione
                            End If

                            cl.attivo = True

                            db.Fornitore.Add(cl)
                            ' The first SaveChanges makes the database generate idFornitore, which
                            ' is read back to link the addresses. It stays inside the transaction,
                            ' so a later failure also undoes the supplier insert.
                            db.SaveChanges()
                            idNumber = cl.idFornitore

                            ' The rows are handled the same way as in the update path, each linked
                            ' to the id just generated.
                            For y As Integer = 0 To dgrIndirizzi.RowCount - 1 Step +1
                                Dim indirizzo As ClsIndirizzi = CType(dgrIndirizzi.Rows.Item(y).Cells(0).Value, ClsIndirizzi)

                                If indirizzo.Id > 0 Then
                                    Dim indirizzoContatto As IndirizzoFornitore = (From m In cl.IndirizzoFornitore
                                                                          Where m.idIndirizzoFornitore = indirizzo.Id
                                                                          Select m).FirstOrDefault()

                                    indirizzoContatto.indirizzo = indirizzo.Indirizzo
                                    indirizzoContatto.note = indirizzo.Note
                                    indirizzoContatto.idFornitore = idNumber
                                    indirizzoContatto.idComune = indirizzo.IdComune
                                    indirizzoContatto.predefinito = indirizzo.predefinito
                                    indirizzoContatto.attivo = True

                                Else
                                    Dim indirizzoContatto As New GestionaleSempliceDataModels.IndirizzoFornitore

                                    indirizzoContatto.indirizzo = indirizzo.Indirizzo
                                    indirizzoContatto.note = indirizzo.Note
                                    indirizzoContatto.idFornitore = idNumber
                                    indirizzoContatto.idComune = indirizzo.IdComune
                                    indirizzoContatto.predefinito = indirizzo.predefinito
                                    indirizzoContatto.attivo = True

                                    db.IndirizzoFornitore.Add(indirizzoContatto)
                                End If

                            Next

                            For Each l As Integer In ListaDelIndirizzi
                                db.IndirizzoFornitore.Remove(
         (From m In db.IndirizzoFornitore
          Where m.idIndirizzoFornitore = l
          Select m).FirstOrDefault()
     )
                            Next

                            ' The second SaveChanges writes the addresses and any queued deletions
                            ' before the commit.
                            db.SaveChanges()

                            tx.Commit()

                        Catch ex As Exception
                            tx.Rollback()
                            ' After the rollback the new supplier no longer exists, so idNumber
                            ' returns to 0 and a retry inserts again instead of updating.
                            idNumber = 0
                            Throw
                        End Try
                    End Using

                End Using

                MessageBox.Show("Inserimento effettuato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' Reloading the list also clears the panel and resets idNumber. Other supplier lists
            ' are then refreshed through Utility.RefreshListeFornitori and
            ' RepoFornitori.ResetFornitori.
            LoadGriglia()

            Utility.RefreshListeFornitori()

            RepoFornitori.ResetFornitori()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    Private Sub Btn_PagePrev_Click(sender As Object, e As EventArgs) Handles Btn_PagePrev.Click
        ' Late binding turns the label text into a number before subtracting: "3" - 1 gives 2.
        ' Prev is disabled on page 1, so the page does not drop below 1 this way.
        lbl_npage.Text = Val(lbl_npage.Text - 1)
        LoadGriglia()
    End Sub

    Private Sub Btn_PageNext_Click(sender As Object, e As EventArgs) Handles Btn_PageNext.Click
        ' Because one operand is numeric, + adds rather than concatenates: "3" + 1 gives 4.
        lbl_npage.Text = Val(lbl_npage.Text + 1)
        LoadGriglia()
    End Sub

    ''' <summary>
    ''' Acts only when a saved supplier is selected and the user confirms. The entity is marked
    ''' Deleted and saved. A DbUpdateException from that save shows a short message instead of the
    ''' full error, and the panel and grid stay as they were.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If idNumber > 0 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione del fornitore?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If

                Using dbGS As New GestionaleSempliceDataModels.GSDataModel()

                    Dim fornitore As Fornitore = (From c In dbGS.Fornitore
                            Where c.idFornitore = idNumber
                            Select c).FirstOrDefault()

                    dbGS.Entry(fornitore).State = Data.Entity.EntityState.Deleted
                    dbGS.SaveChanges()

                End Using
                LoadGriglia()
                RepoFornitori.ResetFornitori()
            End If

        Catch min As Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearIndirizzo()
    End Sub

    ''' <summary>
    ''' Sorts by the clicked column's Tag and then flips that Tag, so the next click on the same
    ''' column sorts the other way. Example: the first click on Ragione Sociale sorts
    ''' "RagioneSociale ASC" and leaves the Tag as "RagioneSociale|DESC". Other columns keep their
    ''' own Tags, and the page number does not change.
    ''' </summary>
    Private Sub dgLista_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgLista.ColumnHeaderMouseClick
        Try
            ' Columns without a Tag do not change the sort.
            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "") = "" Then
                Exit Sub
            End If
            orderBy = dgLista.Columns(e.ColumnIndex).Tag

            LoadGriglia()

            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|DESC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|DESC", "|ASC")
            Else
                If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|ASC") > -1 Then
                    dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|ASC", "|DESC")
                End If
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills CboComRes from the CAP when one is given, else from the province sigla, else with
    ''' every comune. When a filtered list has exactly two entries, the second is selected and the
    ''' selection handler is called directly, so the CAP and province get filled.
    ''' </summary>
    Public Sub LoadComuniResidenza(ByVal cap As String, ByVal sigla As String)
        CboComRes.DisplayMember = "Value"
        CboComRes.ValueMember = "Key"
        Dim repoComuni As New RepoComuni
        If Not cap = "" Then
            CboComRes.DataSource = repoComuni.ListaComunibyCap(cap)
            If CboComRes.Items.Count = 2 Then
                CboComRes.SelectedIndex = 1
                CboComRes_SelectedIndexChanged(Nothing, Nothing)
            End If
        Else
            If Not sigla = "" Then
                CboComRes.DataSource = repoComuni.ListaComunibyProv(sigla)
                If CboComRes.Items.Count = 2 Then
                    CboComRes.SelectedIndex = 1
                    CboComRes_SelectedIndexChanged(Nothing, Nothing)
                End If
            Else
                CboComRes.DataSource = repoComuni.ListaComuni
                repoComuni = Nothing

            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the CAP and province from the selected comune. The text-box handlers are detached
    ''' first, so writing those boxes does not reload this combo and re-enter here.
    ''' </summary>
    Private Sub CboComRes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboComRes.SelectedIndexChanged
        RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
        RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged

        Dim comRes As Comune = (New RepoComuni()).getComunebyID(Utility.TryParse(CboComRes.SelectedValue, 0))

        If Not comRes Is Nothing Then
            txtCapIndirizzi.Text = comRes.CAP.ToString
            If Not comRes.Provincia Is Nothing Then
                txtProvIndirizzi.Text = comRes.Provincia.Sigla
            End If
        End If
        ' Removing before adding leaves exactly one subscription each, because RemoveHandler does
        ' nothing when the handler is not attached, and a plain AddHandler would subscribe it
        ' twice.
        RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
        RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
        AddHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
        AddHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
    End Sub

    ''' <summary>
    ''' Reacts only at length 0 (reload by province, or the full list) and at length 5 (a full CAP),
    ''' so partial typing does not query. The province and combo handlers are detached during the
    ''' reload so these changes do not trigger them in turn.
    ''' </summary>
    Private Sub txtCapIndirizzi_TextChanged(sender As Object, e As EventArgs)
        Select Case txtCapIndirizzi.Text.Length
            Case 0
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
                LoadComuniResidenza(txtCapIndirizzi.Text, txtProvIndirizzi.Text)
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
                AddHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                AddHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
            Case 5
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
                ' The old province may not match the new CAP, so it is cleared. When the CAP
                ' matches exactly one comune, the automatic selection fills it in again.
                txtProvIndirizzi.Text = ""
                Dim repoComuni As New RepoComuni
                LoadComuniResidenza(txtCapIndirizzi.Text, txtProvIndirizzi.Text)
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
                AddHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                AddHandler txtProvIndirizzi.TextChanged, AddressOf txtProvIndirizzi_TextChanged
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the CAP box: it reacts at length 0 and at length 2, a full province sigla.
    ''' </summary>
    Private Sub txtProvIndirizzi_TextChanged(sender As Object, e As EventArgs)
        Select Case txtProvIndirizzi.Text.Length
            Case 0
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
                LoadComuniResidenza(txtCapIndirizzi.Text, txtProvIndirizzi.Text)
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
                AddHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                AddHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
            Case 2
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
                ' The CAP takes precedence in LoadComuniResidenza, so it must be emptied for the
                ' list to load by province.
                txtCapIndirizzi.Text = ""
                Dim repoComuni As New RepoComuni
                LoadComuniResidenza(txtCapIndirizzi.Text, txtProvIndirizzi.Text)
                RemoveHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                RemoveHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
                AddHandler CboComRes.SelectedIndexChanged, AddressOf CboComRes_SelectedIndexChanged
                AddHandler txtCapIndirizzi.TextChanged, AddressOf txtCapIndirizzi_TextChanged
        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking any cell also opens the row in the address editor.
    ''' </summary>
    Private Sub dgrIndirizzi_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrIndirizzi.CellDoubleClick

        Try
            If e.RowIndex = -1 Then Exit Sub
            fillIndirizzo(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the CAP fires its handler, when attached, which reloads the comune list. For Italy,
    ''' the PIVA box is coloured as required and the CAP box takes at most 5 characters through the
    ''' integer key filter; for other nations it takes up to 50 characters with no key filter.
    ''' </summary>
    Private Sub CboNazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboNazione.SelectedIndexChanged
        Try
            Dim IdNazione As Integer = Utility.TryParse(CboNazione.SelectedValue, 0)
            txtCapIndirizzi.Text = ""
            If IdNazione = Utility.IdNazioneItalia Then
                txtPiva.BackColor = Utility.ColorCampiObbligatori
                txtCapIndirizzi.MaxLength = 5
                AddHandler txtCapIndirizzi.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
            Else
                txtPiva.BackColor = Utility.ColorCampiFacoltativi
                txtCapIndirizzi.MaxLength = 50
                RemoveHandler txtCapIndirizzi.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' True while an address is being typed or edited but not yet committed to the grid.
    ''' fillIndirizzo and the street box set it, ClearIndirizzo resets it, and cmdSave_Click reads
    ''' it.
    ''' </summary>
    Dim ModificaIndirizzo As Boolean
    ''' <summary>
    ''' Any change to the street text sets the flag, including changes made by code such as
    ''' fillIndirizzo.
    ''' </summary>
    Private Sub txtIndirizzoIndirizzi_TextChanged(sender As Object, e As EventArgs) Handles txtIndirizzoIndirizzi.TextChanged
        ModificaIndirizzo = True
    End Sub

End Class
