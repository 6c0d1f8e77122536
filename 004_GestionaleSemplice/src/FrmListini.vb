Imports GestionaleSempliceDataModels
''' <summary>
''' Price lists (Bas_Listini). Grid columns by index: 0 hidden id, 1 delete icon, 2 edit icon, 3
''' Descrizione, 4 Percentuale, 5 Attivo.
''' </summary>
Public Class FrmListini
    ''' <summary>-1 means add mode; otherwise the grid row index being edited.</summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' Holds the edited row itself, so its index can be read again after the rows are reordered.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    ''' <summary>
    ''' Sorting moves rows, so the edited row's new index is read back. Without this, a save would
    ''' update whichever row now sits at the old index.
    ''' </summary>
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    Private btnEsci As Button

    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Row -1 is the header. Column 1 deletes and column 2 edits, while a single click on any other
    ''' column does nothing.
    ''' </summary>
    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                Dim id As Short = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, CShort(0))
                Using db As New GSDataModel
                    db.Bas_Listini.Remove(db.Bas_Listini.Find(id))
                    db.SaveChanges()
                End Using
                ' The row and the count change only after the database delete succeeds. A
                ' DbUpdateException, raised when the database refuses the delete, leaves both
                ' unchanged.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ' RemoveAt shifts the indexes of the rows below, so RowEdit is reset.
                ClearForm()
            End If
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
            If Not DatiObbligatori() Then Exit Sub
            Using db As New GSDataModel
                Dim listino As Bas_Listini
                ' RowEdit -1 adds a new Bas_Listini; otherwise the record whose id sits in the
                ' hidden cell of row RowEdit is updated.
                If RowEdit = -1 Then
                    listino = db.Bas_Listini.Add(New Bas_Listini)
                Else
                    listino = db.Bas_Listini.Find(Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, CShort(0)))
                End If
                listino.DesListino = Utility.TryParse(txtNome.Text, "")
                ' Text that is not read as a decimal is stored as 0.
                listino.Percentuale = Utility.tryparseDecimal(txtPercentuale.Text, 0)
                listino.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
                db.SaveChanges()
            End Using
            ' LoadLista rebuilds the rows, so ClearForm must follow it to drop the stale RowEdit.
            LoadLista()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to add mode, with Attivo checked as the default for a new price list.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        txtPercentuale.Text = ""
        chkAttivo.Checked = True
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' The column order is fixed because LoadLista, fillDettaglio and DatiObbligatori all address
    ''' cells by index.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim stylenum As New DataGridViewCellStyle
        stylenum.Alignment = DataGridViewContentAlignment.MiddleRight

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

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Descrizione"
        colonna.Width = 250
        dgrLista.Columns.Add(colonna)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Percentuale"
        colonna.Width = 90
        colonna.DefaultCellStyle = stylenum
        dgrLista.Columns.Add(colonna)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Attivo"
        colonna.Width = 70
        dgrLista.Columns.Add(colonna)
    End Sub

    ''' <summary>
    ''' The form is filled from the row's displayed text, not from the database: Percentuale is the
    ''' text EuroOut produced, and Attivo is checked only when its cell reads "Si".
    ''' </summary>
    Private Sub fillDettaglio(rowindex As Integer)
        Try
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            txtPercentuale.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            chkAttivo.Checked = Utility.TryParse(dgrLista.Rows(rowindex).Cells(5).Value, "") = "Si"
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For example, with rows "A" and "B" and row 1 being edited, saving "B" passes while "A"
    ''' fails. A new entry (RowEdit -1) is checked against every row.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim err As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then
            err &= vbNewLine & " - Inserire Descrizione"
        End If
        ' Checked against the grid, skipping the row being edited.
        For i As Integer = 0 To dgrLista.Rows.Count - 1
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(txtNome.Text, "") AndAlso RowEdit <> i Then
                err &= vbNewLine & " - Descrizione già presente"
                Exit For
            End If
        Next
        If Not err.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"
            ' Without the columns InitGriglia builds, CreateCells would have nothing to copy, so
            ' the load stops here.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Using db As New GSDataModel
                For Each listino In db.Bas_Listini.OrderBy(Function(c) c.DesListino).ToList
                    Dim row As New DataGridViewRow
                    row.CreateCells(dgrLista)
                    row.Cells(0).Value = listino.IdListino
                    ' Cells 1 and 2 are the delete and edit icons.
                    row.Cells(3).Value = Utility.TryParse(listino.DesListino, "")
                    ' Percentuale is shown as EuroOut formats it, and fillDettaglio copies that
                    ' text back into the textbox for editing.
                    row.Cells(4).Value = Utility.EuroOut(listino.Percentuale, "2")
                    row.Cells(5).Value = Utility.ConvertBitToString(listino.FlgAttivo)
                    dgrLista.Rows.Add(row)
                Next
            End Using
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' LoadLista needs the columns from InitGriglia, and ClearForm runs last so the form opens in
    ''' add mode.
    ''' </summary>
    Private Sub FrmListini_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            LoadLista()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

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
        AddHandler txtPercentuale.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPercentuale.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtPercentuale.Leave, AddressOf Utility.TextBox_LeaveEuro
    End Sub

End Class
