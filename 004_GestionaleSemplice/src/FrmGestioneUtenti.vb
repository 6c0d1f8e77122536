Imports System.Data.Entity.Infrastructure
Imports DevComponents.DotNetBar
Imports GSBLL
Imports JalleNor.Utenti
Imports ServiceManager

Public Class FrmGestioneUtenti
    ''' <summary>
    ''' Invisible button that is never placed on the form; the constructor makes it the form's
    ''' CancelButton and wires its Click handler to close the form.
    ''' </summary>
    Private btnEsci As Button
    Property Tabella As Utility.Tabella
    ''' <summary>
    ''' Edit state: -1 means the form is adding a new user, otherwise it holds the grid row index
    ''' being edited. fillDettaglio sets it and ClearForm resets it.
    ''' </summary>
    Dim RowEdit As Integer
    Dim repoUt As New Utenti.BLLDatUtenti

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci

    End Sub

    Private Sub FrmGestioneUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            InitGriglia()
            LoadLista()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub InitGriglia()

        ' Rebuilds the grid from scratch; the other methods address cells by position: 0 id, 1
        ' delete icon, 2 edit icon, 3 user, 4 password, 5 active. Reordering these columns breaks
        ' LoadLista, fillDettaglio and DatiObbligatori.
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim df As New Windows.Forms.DataGridViewCellStyle
        df.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight

        Dim cA As New Windows.Forms.DataGridViewTextBoxColumn
        cA = New Windows.Forms.DataGridViewTextBoxColumn
        cA.HeaderText = "id"
        cA.Visible = False
        dgrLista.Columns.Add(cA)

        Dim cf As New Windows.Forms.DataGridViewImageColumn
        cf.Width = 20
        cf.Image = My.Resources.cancella
        cf.Description = "Elimina"
        dgrLista.Columns.Add(cf)
        ' The delete icon column is hidden, and CellClick only reacts to the edit column at index
        ' 2.
        cf.Visible = False

        cf = New Windows.Forms.DataGridViewImageColumn
        cf.Width = 20
        cf.Image = My.Resources.edit
        cf.Description = "Modifica"
        dgrLista.Columns.Add(cf)


        cA = New Windows.Forms.DataGridViewTextBoxColumn
        cA.HeaderText = "Utente"
        cA.Width = 200
        dgrLista.Columns.Add(cA)

        cA = New Windows.Forms.DataGridViewTextBoxColumn
        cA.HeaderText = "Password"
        cA.Width = 150
        ' The password is loaded into the row but not shown, and fillDettaglio only reads it when
        ' this column is visible.
        cA.Visible = False
        dgrLista.Columns.Add(cA)

        cA = New Windows.Forms.DataGridViewTextBoxColumn
        cA.HeaderText = "Attivo"
        cA.Width = 100
        cA.Visible = True
        dgrLista.Columns.Add(cA)

    End Sub

    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"

            ' Stops if InitGriglia has not built the columns yet, because filling cells by index
            ' would fail.
            If dgrLista.Columns.Count = 0 Then Return

            dgrLista.Rows.Clear()
            For Each d As DTOUtente In repoUt.GetAll
                Dim row As New Windows.Forms.DataGridViewRow
                row.CreateCells(dgrLista)
                Dim idx As Integer = 0

                row.Cells(idx).Value = d.IdUtente
                ' Skips the two icon columns, so the index goes 0, 3, 4, 5 to match the column
                ' layout.
                idx += 3
                row.Cells(idx).Value = d.Utente
                idx += 1
                row.Cells(idx).Value = d.Password
                idx += 1
                row.Cells(idx).Value = d.Attivo
                dgrLista.Rows.Add(row)
            Next

            dgrLista.ClearSelection()

            ' Shows the row count, which is the number of users the repository returned.
            lbl_numvoci.Text = dgrLista.Rows.Count
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' A click on the column header gives row index -1, which has no data to load.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            ' Only the edit icon loads the row into the detail fields; clicks on other cells do
            ' nothing.
            If e.ColumnIndex = 2 Then

                fillDettaglio(e.RowIndex)
            End If

        Catch ex As DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try

            ' In edit mode, the typed old password must match the stored one, re-read by id from
            ' the repository. The comparison is case-sensitive. This check runs before the other
            ' validation, so a wrong password clears only the old password box and stops the save.
            If RowEdit <> -1 Then
                Dim utP As DTOUtente
                utP = repoUt.Get(Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0))
                If Not txtOldPwd.Text.Equals(utP.Password, StringComparison.CurrentCulture) Then
                    MessageBox.Show("Per effettuare la modifica inserire la password valida!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtOldPwd.Text = ""
                    Exit Sub
                End If
            End If

            If Not DatiObbligatori() Then Exit Sub

            Dim key As Integer = -1
            If RowEdit = -1 Then
                InserisciVoce()

            Else
                ' The repository key comes from the hidden id column, not from the grid row index.
                key = Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                ModificaVoce(key)
            End If

            ' Reloading rebuilds every row, so the saved RowEdit index no longer means anything,
            ' and ClearForm sets it back to -1.
            LoadLista()
            ClearForm()
            txtOldPwd.Visible = False
            lblOldPwd.Visible = False

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub CancellaVoce(key As Integer)

    End Sub

    ''' <summary>
    ''' Builds a new user from the form fields and adds it through the repository. Errors are
    ''' rethrown to cmdSaveIndirizzi_Click, which shows them.
    ''' </summary>
    Private Sub InserisciVoce()
        Try
            Dim utNew As New DTOUtente
            utNew.Utente = Utility.TryParse(txtUtente.Text, "")
            utNew.Password = Utility.TryParse(txtNewPwd.Text, "")
            utNew.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
            repoUt.Add(utNew)
            Exit Sub
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ModificaVoce(key As Integer)
        Try

            Dim utNew As DTOUtente
            utNew = repoUt.Get(key)
            ' The user with key 1 cannot be renamed or deactivated. For example, with key 1, the
            ' name unchanged and the box unchecked, a message appears and nothing is updated. The
            ' method still returns normally, so the caller reloads the list and clears the form.
            If key = 1 AndAlso (utNew.Utente <> Utility.TryParse(txtUtente.Text, "") Or Not chkAttivo.Checked) Then
                MessageBox.Show("Impossibile modificare il nome utente e/o lo stato per questo utente", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            utNew.Utente = Utility.TryParse(txtUtente.Text, "")
            ' The password is always replaced with the new one; DatiObbligatori has already
            ' checked that it is not empty and that it matches the confirmation.
            utNew.Password = Utility.TryParse(txtNewPwd.Text, "")
            utNew.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
            repoUt.Update(utNew, key)

            Exit Sub
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ClearForm()

        ' Puts the form back in add mode: the button caption becomes "Aggiungi" and the old
        ' password field is hidden.
        RowEdit = -1
        txtNewPwd.Text = ""
        txtOldPwd.Text = ""
        txtConfermaPwd.Text = ""
        txtUtente.Text = ""
        chkAttivo.Checked = False
        lblOldPwd.Visible = False
        txtOldPwd.Visible = False
        cmdSaveIndirizzi.Text = "Aggiungi"

    End Sub

    Private Sub fillDettaglio(rowindex As Integer)
        Try

            RowEdit = rowindex
            ' Column 4 is hidden, so the stored password is not copied here, and the user must
            ' type it to pass the check in cmdSaveIndirizzi_Click.
            If dgrLista.Columns(4).Visible = True Then
                txtOldPwd.Text = dgrLista.Rows(rowindex).Cells(4).Value.ToString
            End If

            txtUtente.Text = dgrLista.Rows(rowindex).Cells(3).Value.ToString
            If dgrLista.Columns(5).Visible = True Then
                ' The check box is ticked only when the cell equals "Si".
                chkAttivo.Checked = dgrLista.Rows(rowindex).Cells(5).Value = "Si"
            End If


            cmdSaveIndirizzi.Text = "Modifica"
            ' Edit mode shows the old password field that cmdSaveIndirizzi_Click checks.
            txtOldPwd.Visible = True
            lblOldPwd.Visible = True

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Function DatiObbligatori() As Boolean
        'Att VALIDIAMO PRIMA I DATI OBBLIGATORI
        Dim errStr As String = ""
        If Utility.TryParse(txtUtente.Text, "") = "" Then
            errStr &= vbCrLf & " - Inserire Utente"
        End If
        If Utility.TryParse(txtNewPwd.Text, "") = "" Then
            errStr &= vbCrLf & " - Inserire Password"
        End If
        If Utility.TryParse(txtConfermaPwd.Text, "") = "" Then
            errStr &= vbCrLf & " - Inserire Conferma Password"
        End If
        ' The two passwords are compared only when both are filled, which avoids a mismatch
        ' message on top of a missing-field message.
        If Utility.TryParse(txtNewPwd.Text, "") <> "" And Utility.TryParse(txtConfermaPwd.Text, "") <> "" Then
            If Not txtNewPwd.Text.Equals(txtConfermaPwd.Text, StringComparison.CurrentCulture) Then
                errStr &= vbCrLf & " - Le due Password inserite sono differenti"
            End If
        End If
        For x As Integer = 0 To dgrLista.Rows.Count - 1
            ' The duplicate check ignores case and skips the row being edited. For example,
            ' editing row 2 "Mario" and saving "MARIO" passes, but if row 0 holds "mario" it is
            ' reported. The loop stops at the first match.
            If dgrLista.Rows(x).Cells(3).Value.ToString.ToUpper = Utility.TryParse(txtUtente.Text, "").ToUpper AndAlso RowEdit <> x Then
                errStr &= vbCrLf & " - Utente già presente"
                Exit For
            End If
        Next

        If Not errStr.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & errStr, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' Drops any edit in progress and returns the form to add mode without saving.
        ClearForm()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


End Class
