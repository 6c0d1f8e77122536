' Keeps the Bas_Nazioni country table in a grid, with a name and code form for adding or editing
' entries. On load the grid columns are built, the rows are filled from the database sorted by
' name, and the form starts in add mode. The delete icon removes a record, while the edit icon or
' a double-click copies a row into the text boxes. Saving then inserts or updates the record and
' reloads the grid. After each change RepoNazioni.ResetNazioni is called and FrmClienti and
' FrmFornitori reload their country lists. RowEdit set to -1 means add mode; any other value is
' the grid index of the row being edited.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Public Class FrmNazioni
    Private btnEsci As Button
    ''' <summary>
    ''' Edit-mode index; -1 means the next save adds a new record, and ClearForm resets it to -1.
    ''' </summary>
    Dim RowEdit As Integer
    ''' <summary>
    ''' Reference to the edited row, kept so its index can be found again after the grid is
    ''' re-sorted.
    ''' </summary>
    Dim RowEditRow As DataGridViewRow
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows, so the stored index is refreshed from the row object; without this a
        ' save would update whatever row now sits at the old index.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub

    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' Row index -1 is the header row.
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' The record with id 1 is blocked for every click, so both delete and edit are refused
            ' for it.
            If Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0) = 1 Then
                MessageBox.Show("Impossibile modificare la nazione Italia", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Column 1 is the delete image column set up in InitGriglia.
            If e.ColumnIndex = 1 Then
                Dim lf As Integer = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                Using db As GSDataModel = New GSDataModel
                    ' The user is asked to confirm only after the context is open, and answering
                    ' No leaves without touching the database.
                    If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                    db.Bas_Nazioni.Remove(db.Bas_Nazioni.Where(Function(c As Bas_Nazioni) c.IdNazione = lf).FirstOrDefault)
                    db.SaveChanges()
                End Using
                ' Other views holding country lists are refreshed so they stop offering the
                ' removed entry.
                RepoNazioni.ResetNazioni()
                FrmClienti.LoadNazioni()
                FrmFornitori.LoadNazioni()
                dgrLista.Rows.RemoveAt(e.RowIndex)
                ' The counter is decreased from its shown value rather than recounted, e.g. "12"
                ' becomes "11".
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ClearForm()
            End If
            ' Column 2 is the edit image column, which behaves like a double-click.
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If
        Catch ex As MySqlException
            ' A MySqlException anywhere in this handler is reported as a failed deletion; any
            ' other exception goes to Utility.mostraErrore.
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatori() Then Exit Sub

            Dim row As New DataGridViewRow
            Using db As New GSDataModel
                If RowEdit = -1 Then
                    ' The code is stored in upper case, so "it" is saved as "IT".
                    db.Bas_Nazioni.Add(New Bas_Nazioni With {.DesNazione = Utility.TryParse(txtNome.Text, ""), .SiglaNazione = Utility.TryParse(txtSigla.Text.ToUpper, "")})
                Else
                    ' The id is read from the hidden column 0 of the row chosen in fillDettaglio.
                    Dim lg As Integer = Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    With db.Bas_Nazioni.Where(Function(c As Bas_Nazioni) c.IdNazione = lg).FirstOrDefault
                        .DesNazione = Utility.TryParse(txtNome.Text, "")
                        .SiglaNazione = Utility.TryParse(txtSigla.Text.ToUpper, "")
                    End With
                End If
                db.SaveChanges()
                ' After saving, the whole grid is rebuilt from the database, which replaces the
                ' old row indexes, so ClearForm follows to drop edit mode.
                LoadLista()
                ClearForm()
                RepoNazioni.ResetNazioni()
                FrmClienti.LoadNazioni()
                FrmFornitori.LoadNazioni()
            End Using
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        txtSigla.Text = ""
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Column order is fixed and relied on by index elsewhere: 0 id, 1 delete, 2 edit, 3 name, 4
    ''' code.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim cellstyle As New DataGridViewCellStyle
        cellstyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colonna_txt As New DataGridViewTextBoxColumn

        'colonne griglia
        '-PK 0
        colonna_txt = New DataGridViewTextBoxColumn
        colonna_txt.HeaderText = "id"
        ' The id column is hidden but still holds the key that delete and update read.
        colonna_txt.Visible = False
        dgrLista.Columns.Add(colonna_txt)

        '-Elimina
        Dim image_col As DataGridViewImageColumn = New DataGridViewImageColumn()
        image_col.Width = 20
        image_col.Image = My.Resources.cancella
        image_col.Description = "Elimina"
        dgrLista.Columns.Add(image_col)
        '-Modifica
        image_col = New DataGridViewImageColumn()
        image_col.Width = 20
        image_col.Image = My.Resources.edit
        image_col.Description = "Modifica"
        dgrLista.Columns.Add(image_col)
        '-Nome
        colonna_txt = New DataGridViewTextBoxColumn
        colonna_txt.HeaderText = "Nome"
        colonna_txt.Width = 200
        dgrLista.Columns.Add(colonna_txt)
        '-Sigla
        colonna_txt = New DataGridViewTextBoxColumn
        colonna_txt.HeaderText = "Sigla"
        colonna_txt.Width = 80
        dgrLista.Columns.Add(colonna_txt)
    End Sub

    Private Sub fillDettaglio(rowindex As Integer)
        Try
            ' Both the index and the row object are stored so dgrLista_Sorted can keep them in
            ' step.
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            Me.txtNome.Text = Utility.TryParse(Me.dgrLista.Rows(rowindex).Cells(3).Value, "")
            Me.txtSigla.Text = Utility.TryParse(Me.dgrLista.Rows(rowindex).Cells(4).Value, "")
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every failing check into one message and returns False if any failed.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim err As String = ""
        If Utility.TryParse(Me.txtNome.Text, "") = "" Then
            err &= ControlChars.NewLine & " - Inserire Nome"
        End If

        If Utility.TryParse(Me.txtSigla.Text, "") = "" Then
            err &= ControlChars.NewLine & " - Inserire Sigla"
        End If

        For i As Integer = 0 To dgrLista.Rows.Count - 1 Step 1
            ' The edited row is skipped so saving an unchanged name passes; in add mode RowEdit is
            ' -1, so every row is checked.
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(Me.txtNome.Text, "") AndAlso RowEdit <> i Then
                err &= vbNewLine & " - Nome già presente"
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
            ' Without columns CreateCells would give rows with no cells, so loading before
            ' InitGriglia has run only zeroes the counter.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()

            Using db As GSDataModel = New GSDataModel
                For Each d In (From c In db.Bas_Nazioni
                               Order By c.DesNazione
                               Select New With {.IdNazione = c.IdNazione,
                                                .DesNazione = c.DesNazione,
                                                .SiglaNazione = c.SiglaNazione}).ToList

                    Dim row As New DataGridViewRow
                    row.CreateCells(dgrLista)
                    Dim i As Integer = 0
                    row.Cells(i).Value = Utility.TryParse(d.IdNazione, "")
                    ' Jumps from the id cell (0) past the two image cells to the name cell (3);
                    ' the next step reaches the code cell (4).
                    i += 3
                    row.Cells(i).Value = Utility.TryParse(d.DesNazione, "")
                    i += 1
                    row.Cells(i).Value = Utility.TryParse(d.SiglaNazione, "")
                    dgrLista.Rows.Add(row)
                Next
            End Using
            ' Nothing is selected after the reload.
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub FrmNazioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The grid must be built before LoadLista, which exits early when there are no
            ' columns.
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
        ' This button is never added to the form's controls; it is only set as CancelButton, and
        ' its click handler closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

End Class
