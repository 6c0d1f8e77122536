' Activation form that checks a typed key and, if it is accepted, unlocks the main window's menus.
' The save handler runs these steps in order: the required-field check, a write test, key
' validation, then updates to the Benvenuto and Main forms. Any failing step shows a message and
' stops there.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Data.Entity
Imports GestionaleSemplice.ModelEF
Imports GestionaleSemplice.BLL_Cliente
Imports GestionaleSemplice.BLL_Prodotto
Imports GestionaleSemplice.BLL_Fattura
Imports License

Public Class FrmLicencing


    Private Sub btnDocumentShow_Click(sender As Object, e As EventArgs) Handles btnDocumentShow.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists every missing field in a single message box. Only txt_1 is required, and text made
    ''' only of spaces counts as empty.
    ''' </summary>
    Private Function CampiObbligatori() As Boolean
        Dim msg As String = ""
        If txt_1.Text.Trim.Equals("") Then msg &= vbNewLine & " - Chiave di attivazione"

        If Not msg.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & msg, projectName)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            'Test campi obbligatori
            If Not CampiObbligatori() Then Return

            ' Only a False result blocks activation here, and the user is told to run the program
            ' as administrator.
            If Not License.License.testWrite() Then
                MessageBox.Show("Attenzione! Per attivare il prodotto lanciarlo come Amministratore del computer.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Only the string "0" counts as an invalid key. Any other value is taken as a
            ' successful activation.
            If License.License.isValidAttivazione(txt_1.Text, projectkey, VersioneInUso) = "0" Then
                MessageBox.Show("Ops, la chiave non è valida!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Errors while hiding the trial panel are ignored, so the success message and the menu
            ' changes still happen.
            Try
                Benvenuto.pnlTrial.Visible = False
            Catch ex1 As Exception
            End Try

            MessageBox.Show("Complimenti, attivazione avvenuta con successo!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Main.AttivaProdottoToolStripMenuItem.Visible = False
            Main.FornitoreToolStripMenuItem.Visible = True
            Main.ClienteToolStripMenuItem.Visible = True
            Main.ProdottoToolStripMenuItem.Visible = True
            Main.FatturaToolStripMenuItem.Visible = True
            Main.PreventivoToolStripMenuItem.Visible = True
            Main.OrdineClienteToolStripMenuItem.Visible = True

            Me.Close()

        Catch ex As Exception
            ' If any step throws, only its message is shown and the form stays open.
            MessageBox.Show(ex.Message, projectName)
        End Try




    End Sub
End Class
