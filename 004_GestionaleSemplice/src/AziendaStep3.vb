' Third step of the company setup wizard, where the user picks the business type from radio
' buttons in GroupAttivita. Load preselects the saved choice; Avanti saves the new one, switches
' which of two product types is visible, refreshes dependent forms and opens
' AziendaCongratulation.
Imports GestionaleSempliceDataModels

Public Class AziendaStep3
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Me.Close()
        AziendaStep2.MdiParent = Main
        AziendaStep2.Show()

    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs) Handles btnEsci.Click
        If MessageBox.Show("Sicuro di voler abbandonare il setup?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Main.Close()

        End If
    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Try
            For Each btn As RadioButton In GroupAttivita.Controls
                If btn.Checked Then

                    Dim setting As New Setting("tipologia", btn.Tag & "-" & btn.Text)
                    setting.save()
                    TipologiaAttivita = btn.Tag
                    Dim flgVisAutoVett As Byte = 1
                    Dim flgVisImpresa As Byte = 0
                    ' Tag "AUTN" shows the business product type and hides the car one; any other
                    ' tag does the reverse.
                    If btn.Tag = "AUTN" Then
                        flgVisAutoVett = 0
                        flgVisImpresa = 1
                    End If

                    Using ctx As New GSDataModel
                        Dim t = ctx.Bas_TipologiaProdotti.Where(Function(c) c.IdTipoProd = idTipologiaProdottoAutovettura).FirstOrDefault
                        t.FlgVisibile = flgVisAutoVett
                        ctx.Entry(t).State = Entity.EntityState.Modified

                        Dim x = ctx.Bas_TipologiaProdotti.Where(Function(c) c.IdTipoProd = idTipologiaProdottoImpresa).FirstOrDefault
                        x.FlgVisibile = flgVisImpresa
                        ctx.Entry(x).State = Entity.EntityState.Modified


                        ctx.SaveChanges()
                    End Using

                    ' The orders form is closed and the cached product types are reset so they
                    ' reload with the new visibility flags.
                    FrmEleOrdini.Close()
                    RepoTipoProdotti.ResetTipoProdotti()
                    FrmProdotti.LoadTipologiaProdotti()

                End If
            Next
            Me.Close()
            AziendaCongratulation.MdiParent = Main
            AziendaCongratulation.Show()

        Catch ex As Exception
            ' Any failure stops before the navigation below, so this step stays open.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub AziendaStep3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim setting As New Setting("tipologia")
            Dim valore As String
            valore = setting.getValore

            Dim elementi As String()
            ' Only the text before the first dash is compared with the tags: "AUTN-X" gives
            ' "AUTN".
            elementi = valore.Split("-"c)
            For Each rdb As RadioButton In GroupAttivita.Controls
                If rdb.Tag = elementi(0) Then
                    rdb.Checked = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
