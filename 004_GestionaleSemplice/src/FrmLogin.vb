' Login form that validates the typed credentials through the users business layer and stores the
' result in the shared CurrentSession; the form closes on a valid login or on exit, when the
' session user is cleared.
Imports SupportUtility
Imports GestionaleSempliceDataModels

Public Class FrmLogin

    Dim _repoUte As New GSBLL.Utenti.BLLDatUtenti


    Private Sub btn_accedi_Click(sender As Object, e As EventArgs) Handles btn_accedi.Click
        Try

            Dim user As String = Utilities.TryParse(Me.txt_user.Text, "")
            Dim pass As String = Utilities.TryParse(Me.txt_password.Text, "")

            Dim utente As New JalleNor.Utenti.DTOUtente With {.Utente = user, .Password = pass}

            ' The result is stored before the check, so a failed attempt still replaces the
            ' session user.
            CurrentSession.Utente = _repoUte.ValidateUser(utente)

            If CurrentSession.Utente.IsValid Then
                Me.Close()
            Else
                MessageBox.Show("Utenza e/o password errati!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)


            End If

        Catch ex As Exception

            Utility.mostraErrore(ex)

        End Try
    End Sub

    Private Sub btn_esci_Click(sender As Object, e As EventArgs) Handles btn_esci.Click
        ' Clearing the user lets the caller tell a cancelled login from a successful one.
        CurrentSession.Utente = Nothing

        Me.Close()
    End Sub

    Private Sub txt_password_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_password.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Enter in the password box runs the same login path as the button.
            btn_accedi_Click(Nothing, Nothing)
        End If
    End Sub


    Private Sub FrmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
