''' <summary>
''' First page of the setup wizard. On load it fills two explanatory labels. Next saves a setting
''' and opens AziendaStep2 inside Main before closing itself. Exit asks for confirmation and then
''' closes Main.
''' </summary>
Public Class Azienda

    Private Sub Azienda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.lblIntroText.Text = "E' la prima volta che viene aperto questo programma. Ora ti verranno proposte alcune domande " + vbNewLine + "per consentire all' applicazione di adattarsi alle tue esigenze"
        Me.LblRemember.Text = "Ricorda: le scelte che farai non saranno vincolanti e potranno essere variate in ogni " + vbNewLine + "momento agendo dal menu Strumenti -> Opzioni del programma"

    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        ' Builds the setting with key "zavesetting" and value "no", then persists it before the
        ' next page opens.
        Dim se As GestionaleSemplice.Setting = New GestionaleSemplice.Setting("zavesetting", "no")
        se.save()
        ' MdiParent is set before Show so that step 2 opens as a child window of Main.
        AziendaStep2.MdiParent = Main
        AziendaStep2.Show()
        Me.Close()

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        If MessageBox.Show("Sicuro di voler abbandonare il setup?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Closes Main itself, so the whole application goes down, not only this page.
            Main.Close()
        End If
    End Sub

End Class
