' Manages categories in a grid plus an edit panel with name, description and an optional parent
' category. The grid is read through a MySQL stored procedure, while inserts, updates and deletes
' go through the Entity Framework context. RowEdit ties the panel to the grid: -1 means "add",
' otherwise it is the index of the row being edited. After every write the category repository is
' reset, and the grid or combo is rebuilt. On load, InitGriglia must run before LoadLista, which
' then runs before ClearForm.
Imports DevComponents.DotNetBar
Imports GestionaleSempliceDataModels
Imports System.Data.Entity

Public Class FrmCategorie

    Private btnEsci As Button
    ''' <summary>
    ''' Index of the grid row being edited, or -1 in add mode; save and the duplicate-name check
    ''' both read it.
    ''' </summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' Reference to the edited row, kept so its index can be recovered after the grid is re-sorted.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows, so RowEdit is reset to the new index of the same row; otherwise a
        ' save would update whichever category now sits at the old index.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub

    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' Controlliamo che non abbia fatto click sull'intestazione. | Let's check if he clicked on the header.
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            ' Controlliamo che non abbia fatto click sull'intestazione. | Let's check if he clicked on the header.
            If e.RowIndex = -1 Then Exit Sub
            ' Column 1 is the delete icon and column 2 the edit icon, as laid out in InitGriglia.
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName,
                               MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                Using ctx As GSDataModel = New GSDataModel
                    ' The id comes from the hidden column 0; an unparsable value becomes 0.
                    Dim idToDelete = TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                    Dim rowToDelete = ctx.Categoria.Where(Function(c) c.idCategoria = idToDelete).FirstOrDefault
                    ' Marks the loaded entity as Deleted so that SaveChanges issues the delete.
                    ctx.Entry(rowToDelete).State = Data.Entity.EntityState.Deleted
                    ctx.SaveChanges()
                End Using
                RepoCategorie.ResetRepoCategorie()    'La prossima volta che richiamo il repository ricarica i dati della tabella | The next time i recall the repository reload the table's data
                ' The grid row is removed directly rather than reloading the list, and the counter
                ' label is decremented to match, e.g. "12" becomes "11".
                dgrLista.Rows.RemoveAt(e.RowIndex)
                lbl_numvoci.Text = (TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ' Returns the panel to add mode and reloads the parent combo so the deleted
                ' category no longer appears there.
                ClearForm()
                Exit Sub
            End If
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
                Exit Sub
            End If
        Catch ex As System.Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatori() Then Exit Sub
            Using ctx As GSDataModel = New GSDataModel()
                Dim folderID As Integer = -1
                ' Key 0 is the blank combo entry, stored as Nothing so the category has no parent.
                Dim idgenitore = TryParse(cboGenitore.SelectedValue, 0)
                ' In add mode a new entity is created; otherwise the existing one is found by the
                ' id in the edited row's hidden column.
                If RowEdit = -1 Then
                    Dim newrow = New GestionaleSempliceDataModels.Categoria With {
                                .nome = TryParse(txtNome.Text, ""),
                                .descrizione = TryParse(txtDescrizione.Text, "")
                                }
                    If idgenitore = 0 Then
                        newrow.genitore = Nothing
                    Else
                        newrow.genitore = idgenitore
                    End If
                    ctx.Categoria.Add(newrow)
                Else
                    folderID = TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    Dim filter = folderID
                    Dim row = ctx.Categoria.Where(Function(c) c.idCategoria = filter).FirstOrDefault
                    row.nome = TryParse(txtNome.Text, "")
                    row.descrizione = TryParse(txtDescrizione.Text, "")
                    If idgenitore = 0 Then
                        row.genitore = Nothing
                    Else
                        row.genitore = idgenitore
                    End If
                End If
                ctx.SaveChanges()
            End Using
            RepoCategorie.ResetRepoCategorie()    'La prossima volta che richiamo il repository ricarica i dati della tabella | The next time i recall the repository reload the table's data
            ' Reloads the whole grid so new rows get their database id and the derived Categoria
            ' column is refreshed.
            LoadLista()
            ClearForm()
        Catch ex As Exception
            mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the parent combo from all categories sorted by name, with key 0 mapped to an empty
    ''' label as the first "no parent" choice; the combo is disabled when no categories exist.
    ''' </summary>
    Public Sub LoadCategorie()
        Using ctx As GSDataModel = New GSDataModel()
            Dim listacats As New List(Of Categoria)
            listacats = (From c In ctx.Categoria Order By c.nome Select c).ToList
            ' DataSource is cleared first, because Items cannot be changed while the combo is
            ' data-bound.
            cboGenitore.DataSource = Nothing
            cboGenitore.Items.Clear()
            If listacats.Count > 0 Then
                Dim TabellaCategorie As New Dictionary(Of Integer, String)
                TabellaCategorie.Add(0, "")
                For Each item In listacats
                    TabellaCategorie.Add(item.idCategoria, item.nome.ToString)
                Next
                ' Binding to the dictionary's Key/Value pairs makes SelectedValue the category id.
                cboGenitore.DisplayMember = "Value"
                cboGenitore.ValueMember = "Key"
                cboGenitore.DataSource = New BindingSource(TabellaCategorie, Nothing)
                cboGenitore.Enabled = True
            Else
                cboGenitore.Enabled = False
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Switches back to add mode and reloads the combo so categories saved since the last load can
    ''' be chosen as parents.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtDescrizione.Text = ""
        txtNome.Text = ""
        LoadCategorie()
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Column order is fixed and used by index everywhere else: 0 id (hidden), 1 delete icon, 2
    ''' edit icon, 3 name, 4 description, 5 Categoria, 6 parent id (hidden).
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim styleRight As New System.Windows.Forms.DataGridViewCellStyle
        styleRight.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim column As New DataGridViewTextBoxColumn
        'campo id
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "id"
        column.Visible = False
        dgrLista.Columns.Add(column)

        'icona cancellazione
        Dim icondel As DataGridViewImageColumn = New DataGridViewImageColumn
        icondel.Width = 20
        icondel.Image = My.Resources.cancella
        icondel.Description = "Elimina"
        dgrLista.Columns.Add(icondel)

        'icona modifica
        Dim iconedit As DataGridViewImageColumn = New DataGridViewImageColumn
        iconedit.Width = 20
        iconedit.Image = My.Resources.edit
        iconedit.Description = "Modifica"
        dgrLista.Columns.Add(iconedit)

        'nome
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Nome"
        column.Width = 200
        dgrLista.Columns.Add(column)

        'descrizione
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Descrizione"
        column.Width = 250
        dgrLista.Columns.Add(column)

        'madre
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Categoria"
        column.Width = 100
        dgrLista.Columns.Add(column)

        'madre
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Genitore"
        column.Visible = False
        dgrLista.Columns.Add(column)
    End Sub
    ''' <summary>
    ''' Copies the row into the panel and enters edit mode. The hidden parent id in column 6 selects
    ''' the matching combo entry; 0 selects the blank entry.
    ''' </summary>
    Private Sub fillDettaglio(rowindex As Integer)
        Try


            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtDescrizione.Text = CType(dgrLista.Rows(rowindex).Cells(4).Value, String)
            txtNome.Text = CType(dgrLista.Rows(rowindex).Cells(3).Value, String)
            cboGenitore.SelectedValue = dgrLista.Rows(rowindex).Cells(6).Value
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a name and rejects a name already shown in the grid. The edited row is skipped, so
    ''' saving row 2 with its own unchanged name passes, while in add mode (RowEdit = -1) every row
    ''' is compared.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim msgErr As String = ""

        If TryParse(txtNome.Text, "") = "" Then msgErr += vbCrLf & " - Inserire Nome"

        For i As Integer = 0 To dgrLista.Rows.Count - 1
            If dgrLista.Rows(i).Cells(3).Value = TryParse(txtNome.Text, "") AndAlso RowEdit <> i Then
                msgErr += vbCrLf & " - Nome già presente"
                Exit For
            End If
        Next


        ' All problems found are gathered into one message before returning False.
        If Not msgErr.Equals("") Then
            MessageBox.Show("Impossibile procedere:" + msgErr, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function

    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"
            ' Without the columns from InitGriglia there are no cells to fill, so the list stays
            ' empty.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Dim ds As New DataSet
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Categorie", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.Fill(ds)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count <> 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim Row As New DataGridViewRow
                    Row.CreateCells(dgrLista)
                    ' nCol jumps from 0 to 3 to skip the two icon columns, then advances through
                    ' 4, 5 and 6, matching the InitGriglia layout.
                    Dim nCol As Integer = 0
                    Row.Cells(nCol).Value = TryParse(dr("idCategoria"), 0)
                    nCol += 3
                    Row.Cells(nCol).Value = TryParse(dr("nome"), "")
                    nCol += 1
                    Row.Cells(nCol).Value = TryParse(dr("descrizione"), "")
                    nCol += 1
                    Row.Cells(nCol).Value = TryParse(dr("Categoria"), "")
                    nCol += 1
                    ' A null parent becomes 0, which matches the blank combo entry used by
                    ' fillDettaglio.
                    Row.Cells(nCol).Value = TryParse(dr("genitore"), 0)

                    dgrLista.Rows.Add(Row)
                Next
            End If
            ' No row is left selected after the reload.
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub FrmCategorie_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            LoadLista()
            ClearForm()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub
    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' An invisible button set as CancelButton makes Escape trigger its Click handler, which closes
    ''' the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub
End Class
