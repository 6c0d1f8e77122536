''' <summary>
''' Acts as one step of a wizard inside the MDI form Main. Back and Forward close this form, then
''' make AziendaStep3 or AziendaStep5 a child of Main before showing it. Exit closes Main only after
''' a Yes confirmation.
''' </summary>
Public Class AziendaStep4


    Private Sub btnEsci_Click(sender As Object, e As EventArgs) Handles btnEsci.Click
        If MsgBox("Sicuro di voler Uscire dal programma ? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Vuoi uscire dal setup?") = vbYes Then

            Main.Close()
        End If
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Me.Close()
        AziendaStep3.MdiParent = Main
        AziendaStep3.Show()
    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Me.Close()
        AziendaStep5.MdiParent = Main
        AziendaStep5.Show()
    End Sub
End Class
