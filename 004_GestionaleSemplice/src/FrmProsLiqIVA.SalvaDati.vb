Imports GestionaleSempliceDataModels

Partial Public Class FrmProsLiqIVA

    ''' <summary>
    ''' Stores the settlement figures shown for the chosen year and period, under the codes the
    ''' links write one by one: PROR and MAG percentages, SALDOACC advance, SALPR prior balance.
    ''' </summary>
    Private Sub SalvaDati()
        Dim idAnno As Integer = TryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = TryParse(cboPartizione.SelectedValue, 0)
        If idAnno = 0 OrElse idPeriodo = 0 Then Exit Sub
        Dim valori As New Dictionary(Of String, Decimal) From {
            {"PROR", PercProRata},
            {"SALDOACC", tryparseDecimal(lblAcconto.Text, Decimal.Zero)},
            {"SALPR", SaldoPrecedente},
            {"MAG", PercMaggiorazione}}
        Using db As New GSDataModel
            For Each v In valori
                Dim riga As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA
                                                   Where c.CodicePartLiqIva = v.Key AndAlso c.AnnoPartLiqIva = idAnno AndAlso c.IdPartLiqIva = idPeriodo).FirstOrDefault
                If riga Is Nothing Then
                    riga = New Dat_LiquidazioneIVA With {.AnnoPartLiqIva = idAnno, .IdPartLiqIva = idPeriodo, .CodicePartLiqIva = v.Key}
                    db.Dat_LiquidazioneIVA.Add(riga)
                End If
                riga.Importo = v.Value
            Next
            db.SaveChanges()
        End Using
    End Sub

End Class
