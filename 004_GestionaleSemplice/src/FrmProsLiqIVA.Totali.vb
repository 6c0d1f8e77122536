' Works out the VAT settlement total for the selected year and period and shows whether it is a
' debit or a credit. It also lets the user enter four adjustments through link labels: pro rata
' percentage, advance already paid, previous balance and surcharge percentage. Each link handler
' first needs both selectors to have a value, then prompts with an InputBox and parses a Decimal.
' It then updates a form field or label, upserts one Dat_LiquidazioneIVA row keyed by code, year
' and period, saves, and calls AggiornaTotali. AggiornaTotali reads debit, credit and advance from
' label text, and the percentages and previous balance from the form fields PercProRata,
' PercMaggiorazione and SaldoPrecedente.
Imports GestionaleSempliceDataModels
Imports System.Data.Entity
Partial Public Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Recomputes IvaTotale from the displayed amounts. Example: debit 1000, credit 400, advance
    ''' 100 and pro rata 50% give 200 of pro rata, so the total is 1000-400-100+200 = 700. A
    ''' previous balance of 100 lowers it to 600, and a 1% surcharge gives 6, so 606 is to be paid.
    ''' </summary>
    Private Sub AggiornaTotali()
        Dim idAnno As Integer = tryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = tryParse(cboPartizione.SelectedValue, 0)

        ' The amounts come back from the labels' formatted text, so those labels act as the source
        ' of truth; text that does not parse counts as zero.
        Dim Debito As Decimal = tryparseDecimal(Me.lblTotIVAdebito.Text, Decimal.Zero)
        Dim Credito As Decimal = tryparseDecimal(Me.lblTotIVAcredito.Text, Decimal.Zero)
        Dim ProRata As Decimal = 0
        Dim Acconto As Decimal = tryparseDecimal(Me.lblAcconto.Text, Decimal.Zero)
        Dim SaldoPrec As Decimal = tryparseDecimal(Me.lblSaldoPrec.Text, Decimal.Zero)
        IvaTotale = Debito - Credito - Acconto
        'Pro rata
        ProRata = (Credito * PercProRata) / 100
        Me.lblproRata.Text = EuroOut(ProRata, "2")
        IvaTotale += ProRata

        ' A positive previous balance is a credit carried over, because the prompt asks for debits
        ' as negative numbers; subtracting it lowers the amount due, and a negative value raises
        ' it.
        IvaTotale = IvaTotale - Me.SaldoPrecedente

        ' A total of exactly zero falls into the credit branch, which hides the surcharge and
        ' amount-to-pay controls.
        If IvaTotale > 0 Then
            'Iva A debito
            Me.lblDesTotIVA.Text = "Iva a debito"
            Me.lblDesTotIVA.ForeColor = Color.Red
            Me.lblTotIVA.ForeColor = Color.Red

            Me.lblTotIVA.Text = EuroOut(IvaTotale, "2")
            ' Debit amounts sit in the column at x=128 and credit amounts at x=226; the
            ' previous-balance label uses the same two columns.
            Me.lblTotIVA.Location = New Point(128, Me.lblTotIVA.Location.Y)


            'Maggiorazione
            Dim Maggiorazione As Decimal = (IvaTotale * PercMaggiorazione) / 100
            Me.lblMaggio.Text = EuroOut(Maggiorazione, "2")
            Me.lblimpdaversare.Text = EuroOut((IvaTotale + Maggiorazione), "2")
            Me.lblMaggio.Visible = True
            Me.lnk_Magg.Visible = True
            Me.lbldesimpdaversare.Visible = True
            Me.lblimpdaversare.Visible = True
        Else
            'Iva a credito
            Me.lblDesTotIVA.Text = "Iva a credito"
            Me.lblDesTotIVA.ForeColor = Color.Black
            Me.lblTotIVA.ForeColor = Color.Black
            ' A credit is shown as a positive magnitude by flipping the sign of the negative (or
            ' zero) total.
            Me.lblTotIVA.Text = EuroOut(IvaTotale * -1, "2")
            Me.lblTotIVA.Location = New Point(226, Me.lblTotIVA.Location.Y)

            ' Assigning the number 0 to Text shows "0", and the controls are hidden while in
            ' credit.
            Me.lblMaggio.Text = 0
            Me.lblimpdaversare.Text = 0
            Me.lblMaggio.Visible = False
            Me.lnk_Magg.Visible = False
            Me.lbldesimpdaversare.Visible = False
            Me.lblimpdaversare.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the pro rata percentage for the current year and period as a "PROR" row and refreshes
    ''' the totals.
    ''' </summary>
    Private Sub lnkProrata_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProrata.LinkClicked
        Dim idAnno As Integer = tryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = tryParse(cboPartizione.SelectedValue, 0)
        ' tryParse falls back to 0, so this handler does nothing when either selector has no
        ' value.
        If idAnno = 0 OrElse idPeriodo = 0 Then
            Exit Sub
        End If

        Dim newValue As String = InputBox("Inserire percentuale Pro rata", projectName, "", -1, -1)
        ' InputBox returns an empty string on Cancel as well, so both abort without changes.
        If newValue = "" Then
            Exit Sub
        End If
        Try
            ' Decimal.Parse throws on text that is not a number; that case, and any database
            ' error, ends in the catch below with the same message.
            Dim pcs As Decimal = Decimal.Parse(newValue)
            Me.lnkProrata.Text = "Pro rata( " & pcs & "%)"
            ' The field and link text are set before saving, so they already hold the new value if
            ' the save fails.
            Me.PercProRata = pcs

            Using db As New GSDataModel
                ' Looks up the existing row for this code, year and period, and creates one if
                ' none exists; Importo holds the percentage, not an amount.
                Dim Prol As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA _
                      Where c.CodicePartLiqIva = "PROR" _
                        AndAlso c.AnnoPartLiqIva = idAnno _
                        AndAlso c.IdPartLiqIva = idPeriodo).FirstOrDefault

                If Prol Is Nothing Then
                    Prol = New Dat_LiquidazioneIVA
                    Prol.AnnoPartLiqIva = idAnno
                    Prol.IdPartLiqIva = idPeriodo
                    Prol.CodicePartLiqIva = "PROR"
                    db.Dat_LiquidazioneIVA.Add(Prol)
                End If
                Prol.Importo = pcs
                db.SaveChanges()
            End Using

            AggiornaTotali()
        Catch ex As Exception
            MessageBox.Show("Valore non corretto", projectName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Records the advance already paid; the label text set here is what AggiornaTotali subtracts.
    ''' </summary>
    Private Sub lnkAcconto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAcconto.LinkClicked
        Dim idAnno As Integer = tryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = tryParse(cboPartizione.SelectedValue, 0)
        If idAnno = 0 OrElse idPeriodo = 0 Then
            Exit Sub
        End If

        Dim newValue As String = InputBox("Inserire acconto già versato", projectName, "", -1, -1)
        If newValue = "" Then
            Exit Sub
        End If
        Dim _acconto As Decimal = 0
        Dim _iva As Decimal = tryparseDecimal(Me.lblTotIVAcredito.Text, Decimal.Zero)
        Try
            _acconto = Decimal.Parse(newValue)
            Me.lblAcconto.Text = EuroOut(_acconto, "2")

            Using db As New GSDataModel
                ' Same upsert as the pro rata link, under the code "SALDOACC", with the advance
                ' amount stored in Importo.
                Dim prol As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA _
                      Where c.CodicePartLiqIva = "SALDOACC" _
                        AndAlso c.AnnoPartLiqIva = idAnno _
                        AndAlso c.IdPartLiqIva = idPeriodo).FirstOrDefault

                If prol Is Nothing Then
                    prol = New Dat_LiquidazioneIVA
                    prol.AnnoPartLiqIva = idAnno
                    prol.IdPartLiqIva = idPeriodo
                    prol.CodicePartLiqIva = "SALDOACC"
                    db.Dat_LiquidazioneIVA.Add(prol)
                End If
                prol.Importo = _acconto

                db.SaveChanges()
            End Using
            AggiornaTotali()
        Catch ex As Exception
            MessageBox.Show("Valore non corretto", projectName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Records the previous balance in SaldoPrecedente and persists it under the code "SALPR".
    ''' </summary>
    Private Sub lnkSaldoPrecedente_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaldoPrecedente.LinkClicked
        Dim idAnno As Integer = tryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = tryParse(cboPartizione.SelectedValue, 0)
        If idAnno = 0 OrElse idPeriodo = 0 Then
            Exit Sub
        End If

        Dim newValue As String = InputBox("Inserire saldo precedente(per Iva a debito inserire un importo negativo)", projectName, "", -1, -1)
        If newValue = "" Then
            Exit Sub
        End If

        Dim _saldoPrec As Decimal = 0
        Try
            _saldoPrec = Decimal.Parse(newValue)
            Me.SaldoPrecedente = _saldoPrec
            ' A negative value (a debit) is shown as a positive amount in the debit column; zero
            ' or above goes in the credit column.
            If _saldoPrec < 0 Then
                Me.lblSaldoPrec.Location = New Point(128, Me.lblSaldoPrec.Location.Y)
                Me.lblSaldoPrec.Text = EuroOut(-_saldoPrec, "2")
            Else
                Me.lblSaldoPrec.Location = New Point(226, Me.lblSaldoPrec.Location.Y)
                Me.lblSaldoPrec.Text = EuroOut(_saldoPrec, "2")
            End If

            Using db As New GSDataModel
                Dim prol As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA _
                      Where c.CodicePartLiqIva = "SALPR" _
                        AndAlso c.AnnoPartLiqIva = idAnno _
                        AndAlso c.IdPartLiqIva = idPeriodo).FirstOrDefault

                If prol Is Nothing Then
                    prol = New Dat_LiquidazioneIVA
                    prol.AnnoPartLiqIva = idAnno
                    prol.IdPartLiqIva = idPeriodo
                    prol.CodicePartLiqIva = "SALPR"
                    db.Dat_LiquidazioneIVA.Add(prol)
                End If
                prol.Importo = _saldoPrec
                db.SaveChanges()
            End Using

            AggiornaTotali()

        Catch ex As Exception
            MessageBox.Show("Valore non corretto", projectName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Records the surcharge percentage used when VAT is owed; the link is only visible in the
    ''' debit branch of AggiornaTotali.
    ''' </summary>
    Private Sub lnk_Magg_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_Magg.LinkClicked
        Dim idAnno As Integer = tryParse(cboAnno.SelectedValue, 0)
        Dim idPeriodo As Integer = tryParse(cboPartizione.SelectedValue, 0)
        If idAnno = 0 OrElse idPeriodo = 0 Then
            Exit Sub
        End If

        Dim newValue As String = InputBox("Inserire percentuale maggiorazione", projectName, "", -1, -1)
        If newValue = "" Then Exit Sub
        Dim _iva As Decimal = tryparseDecimal(Me.lblTotIVA.Text, Decimal.Zero)
        Try
            Dim pcs As Decimal = Decimal.Parse(newValue)
            Me.lnk_Magg.Text = "Maggiorazione ( " & pcs & "%)"

            Me.PercMaggiorazione = pcs
            Using db As New GSDataModel
                ' Same upsert pattern under the code "MAG"; Importo stores the percentage.
                Dim Mag As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA _
                      Where c.CodicePartLiqIva = "MAG" _
                        AndAlso c.AnnoPartLiqIva = idAnno _
                        AndAlso c.IdPartLiqIva = idPeriodo).FirstOrDefault

                If Mag Is Nothing Then
                    Mag = New Dat_LiquidazioneIVA
                    Mag.AnnoPartLiqIva = idAnno
                    Mag.IdPartLiqIva = idPeriodo
                    Mag.CodicePartLiqIva = "MAG"
                    db.Dat_LiquidazioneIVA.Add(Mag)
                End If
                Mag.Importo = pcs
                db.SaveChanges()
            End Using
            AggiornaTotali()
        Catch ex As Exception
            MessageBox.Show("Valore non corretto", projectName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Changing either the period or the year runs Load_Lsw again for the new selection.
    ''' </summary>
    Private Sub cboPartizione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPartizione.SelectedIndexChanged
        Load_Lsw()
    End Sub

    Private Sub cboAnno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAnno.SelectedIndexChanged
        Load_Lsw()
    End Sub

End Class
