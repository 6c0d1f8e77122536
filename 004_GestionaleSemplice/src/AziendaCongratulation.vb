''' <summary>
''' Last page of the setup wizard. Finish re-enables Main and its toolbar, then continues according
''' to the stored "firstStep" value. If that value is "True" it shows Loader; otherwise it opens
''' Benvenuto maximized and rebuilds the menu. Back returns to AziendaStep3.
''' </summary>
Public Class AziendaCongratulation
    ''' <summary>
    ''' Created once per form instance with only a key; its value is read through getValore when
    ''' Finish is clicked.
    ''' </summary>
    Dim verifica As GestionaleSemplice.Setting = New GestionaleSemplice.Setting("firstStep")
    Private Sub btnEnd_Click(sender As Object, e As EventArgs) Handles btnEnd.Click
        ' Exact comparison with "True": any other value, including an empty one, takes the Else
        ' branch.
        If verifica.getValore = "True" Then
            Main.toolBar.Enabled = True
            Main.Enabled = True

            Loader.Show()
            AziendaStep2.Close()

            Me.Close()
        Else
            Benvenuto.MdiParent = Main
            Benvenuto.Show()
            Benvenuto.WindowState = FormWindowState.Maximized
            Main.toolBar.Enabled = True
            Main.Enabled = True

            Me.Close()
            ' Runs only on this branch and only after this page has closed.
            Main.InitMenu()

        End If
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Me.Close()

        AziendaStep3.MdiParent = Main
        AziendaStep3.Show()
    End Sub

    Private Sub AziendaCongratulation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LblGrazie.Text = "Le impostazioni preliminari del tuo archivio sono state completate:" + vbNewLine + "L'appicazione è ora pronta per essere utilizzata."
    End Sub
End Class
