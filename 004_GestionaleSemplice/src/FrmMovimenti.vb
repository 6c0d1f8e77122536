' Maintains movement types in a grid with an editor panel: rows are read from the data model
' ordered by code, deleted through the column 1 icon, and inserted or updated from the text boxes
' and radio buttons. RowEdit holds the mode shared by every handler: -1 means a new record, and
' any other value is the grid index of the row being edited. At most one record per direction
' (Carico or Scarico) stays flagged as default when saving. After each delete or save, the form
' calls ResetMovCarico, ResetMovScarico and Utility.RefreshListaMovimentoMagazzino.
Imports System.Data.Entity
Imports GestionaleSempliceDataModels

Public Class FrmMovimenti
    ''' <summary>
    ''' Grid index of the row in the editor, or -1 for insert mode. fillDettaglio sets it and
    ''' ClearForm resets it.
    ''' </summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' Keeps a reference to the edited row so its new index can be recovered after sorting.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows, so RowEdit is re-read from the row object. For example, an edited
        ' row that sorts from index 3 to 0 becomes RowEdit = 0.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    Private btnEsci As Button
    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Public Sub New()
        InitializeComponent()
        ' The button is created in code and set as the form's CancelButton; its click closes the
        ' form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

    Private Sub radUp_CheckedChanged(sender As Object, e As EventArgs) Handles radUp.CheckedChanged
        ' The default flag applies per direction, so the checkbox label follows the selected radio
        ' button.
        If radUp.Checked Then
            chkPredefinito.Text = "Predefinito per Carico"
        Else
            chkPredefinito.Text = "Predefinito per Scarico"
        End If
    End Sub
    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' A RowIndex of -1 means the header row was clicked.
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub dgrLista_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            ' Column 1 is the delete icon and column 2 is the edit icon; the order comes from
            ' InitGriglia.
            If e.ColumnIndex = 1 Then
                Dim risposta As DialogResult = MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If risposta = DialogResult.No Then
                    Exit Sub
                Else
                    Using ctx As New GSDataModel
                        ' The record id comes from hidden column 0.
                        Dim id As Integer = TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                        Dim elem As TipoMovimento = ctx.TipoMovimento.FirstOrDefault(Function(c) c.idTipoMovimento = id)
                        ctx.Entry(elem).State = EntityState.Deleted
                        ctx.SaveChanges()
                    End Using

                    ' After a successful delete, the row is removed locally instead of reloading
                    ' the grid, and the counter is lowered by one.
                    dgrLista.Rows.RemoveAt(e.RowIndex)
                    lbl_numvoci.Text = (TryParse(lbl_numvoci.Text, 0) - 1).ToString

                    ' Removing a row shifts the indexes, so the editor returns to insert mode
                    ' rather than keep a stale RowEdit.
                    ClearForm()
                    RepoTipoMovimentiMagazzino.ResetMovCarico()
                    RepoTipoMovimentiMagazzino.ResetMovScarico()
                    Utility.RefreshListaMovimentoMagazzino()
                End If
            End If

            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If
        Catch ex2 As Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try

            If Not DatiObbligatori() Then Exit Sub

            Using ctx As New GSDataModel
                ' Stays -1 on insert, so the default-clearing query below excludes no existing
                ' record.
                Dim idTipoMovimento As Integer = -1
                Dim ele As TipoMovimento
                If RowEdit = -1 Then 'insert
                    ele = New TipoMovimento With {
                        .codice = TryParse(txtCodice.Text, ""),
                        .causale = TryParse(txtCausale.Text, ""),
                        .segno = radUp.Checked,
                        .predefinito = chkPredefinito.Checked
                     }
                    ctx.TipoMovimento.Add(ele)
                Else 'update
                    idTipoMovimento = TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    ele = ctx.TipoMovimento.FirstOrDefault(Function(c) c.idTipoMovimento = idTipoMovimento)
                    ele.codice = TryParse(txtCodice.Text, "")
                    ele.causale = TryParse(txtCausale.Text, "")
                    ele.segno = radUp.Checked
                    ele.predefinito = chkPredefinito.Checked
                End If
                If chkPredefinito.Checked Then
                    ' Looks for another record with the same segno that is already flagged default
                    ' and clears its flag. For example, saving a Carico with Predefinito checked
                    ' unflags the previous Carico default. FirstOrDefault clears at most one such
                    ' record.
                    Dim elem As TipoMovimento = ctx.TipoMovimento.FirstOrDefault(Function(c) c.idTipoMovimento <> idTipoMovimento AndAlso c.segno = radUp.Checked AndAlso c.predefinito = True)
                    If elem IsNot Nothing Then
                        elem.predefinito = False
                        ctx.Entry(elem).State = EntityState.Modified
                    End If

                End If
                ctx.SaveChanges()
            End Using

            ' The grid is reloaded because inserted records only get their id from the database.
            LoadLista()
            ClearForm()
            RepoTipoMovimentiMagazzino.ResetMovCarico()
            RepoTipoMovimentiMagazzino.ResetMovScarico()
            Utility.RefreshListaMovimentoMagazzino()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the editor back into insert mode with no direction selected and both radio buttons
    ''' enabled again.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtCodice.Text = ""
        txtCausale.Text = ""
        chkPredefinito.Checked = False
        radUp.Checked = False
        radDown.Checked = False
        radUp.Enabled = True
        radDown.Enabled = True
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Builds the column layout that the other methods read by index: 0 id (hidden), 1 delete, 2
    ''' edit, 3 Codice, 4 Causale, 5 Tipologia, 6 Predefinito.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        'colonne griglia
        Dim style As New DataGridViewCellStyle
        style.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim column As New DataGridViewTextBoxColumn()
        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "id"
        column.Visible = False
        dgrLista.Columns.Add(column)

        Dim image As DataGridViewImageColumn = New DataGridViewImageColumn()
        image.Width = 20
        image.Image = My.Resources.cancella
        image.Description = "Elimina"
        dgrLista.Columns.Add(image)

        image = New DataGridViewImageColumn()
        image.Width = 20
        image.Image = My.Resources.edit
        image.Description = "Modifica"
        dgrLista.Columns.Add(image)

        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Codice"
        column.Width = 100
        dgrLista.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Causale"
        column.Width = 250
        dgrLista.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Tipologia"
        column.Width = 100
        dgrLista.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.HeaderText = "Predefinito"
        column.Width = 100
        dgrLista.Columns.Add(column)
    End Sub

    ''' <summary>
    ''' Copies a grid row into the editor and enters edit mode. The direction radio buttons are
    ''' disabled, so an update saves the direction the row already had.
    ''' </summary>
    Private Sub fillDettaglio(ByVal rowindex As Integer)
        Try

            radUp.Enabled = False
            radDown.Enabled = False
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtCausale.Text = TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            txtCodice.Text = TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            ' Any text other than "Carico" is treated as Scarico.
            If TryParse(dgrLista.Rows(rowindex).Cells(5).Value, "") = "Carico" Then
                radUp.Checked = True
                radDown.Checked = False
            Else
                radUp.Checked = False
                radDown.Checked = True
            End If
            ' The checkbox is ticked only when the cell text is exactly "Si".
            chkPredefinito.Checked = (TryParse(dgrLista.Rows(rowindex).Cells(6).Value, "") = "Si")
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Collects every failed check into one message and shows it once. It returns True only when no
    ''' check failed.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim msg As String = ""
        If TryParse(txtCodice.Text, "") = "" Then
            msg &= vbCrLf & " - Inserire Codice"
        End If
        For ic As Integer = 0 To dgrLista.Rows.Count - 1
            ' The code must not match another grid row. The row being edited is skipped, so saving
            ' it with its own unchanged code passes; the comparison is plain string equality.
            If TryParse(dgrLista.Rows(ic).Cells(3).Value, "") = TryParse(txtCodice.Text, "") AndAlso RowEdit <> ic Then
                msg &= vbCrLf & " - Codice già presente"
                Exit For
            End If
        Next
        If Not radUp.Checked AndAlso Not radDown.Checked Then
            msg &= vbCrLf & " - Selezionare una tipologia"
        End If

        If Not msg.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & msg, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"

            ' Without columns from InitGriglia there are no cells to fill, so only the counter is
            ' reset.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Dim list As List(Of TipoMovimento)
            Using ctx As New GSDataModel
                list = New List(Of TipoMovimento)
                list = (From c In ctx.TipoMovimento Select c Order By c.codice).ToList
                For Each ele As TipoMovimento In list
                    Dim NewRow As New DataGridViewRow()
                    NewRow.CreateCells(dgrLista)
                    Dim coli As Integer = 0
                    ' The index jumps from 0 to 3 to skip the two image columns.
                    NewRow.Cells(coli).Value = TryParse(ele.idTipoMovimento, 0) : coli += 3
                    NewRow.Cells(coli).Value = TryParse(ele.codice, "") : coli += 1
                    NewRow.Cells(coli).Value = TryParse(ele.causale, "") : coli += 1
                    ' A segno of True is shown as Carico and False as Scarico, matching how
                    ' cmdSaveIndirizzi stores radUp.Checked.
                    NewRow.Cells(coli).Value = IIf(TryParse(ele.segno, False), "Carico", "Scarico") : coli += 1
                    NewRow.Cells(coli).Value = ConvertBitToString(BoolToInt(ele.predefinito.Value, 0))
                    dgrLista.Rows.Add(NewRow)
                Next
            End Using

            dgrLista.ClearSelection()
            ' The row count goes to the counter that the delete handler decrements.
            lbl_numvoci.Text = dgrLista.Rows.Count
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub FrmMovimenti_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' InitGriglia must run before LoadLista, which otherwise exits early. ClearForm then
            ' sets insert mode.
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

End Class
