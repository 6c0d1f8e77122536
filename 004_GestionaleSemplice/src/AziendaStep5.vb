''' <summary>
''' Acts as the last numbered wizard step. Forward closes this form and shows AziendaCongratulation
''' as a child of Main, and Back returns to AziendaStep4 the same way. Exit closes Main only on Yes.
''' </summary>
Public Class AziendaStep5

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Me.Close()
        AziendaCongratulation.MdiParent = Main
        AziendaCongratulation.Show()
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Me.Close()
        AziendaStep4.MdiParent = Main
        AziendaStep4.Show()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs) Handles btnEsci.Click
        If MsgBox("Sicuro di voler Uscire dal programma ? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Vuoi uscire dal setup?") = vbYes Then

            Main.Close()
        End If
    End Sub
End Class
