' Builds and fills the two VAT settlement grids on this form, sales and purchases, from one stored
' procedure, and reads the period's percentage and balance settings into fields and labels.
' InitListe must run before Load_Lsw, because Load_Lsw does nothing while either grid has no
' columns and writes cells by column position. Load_Lsw then clears and refills the grids, resets
' and sets the totals labels, looks up the adjustment rows for the chosen year and partition, and
' ends by calling AggiornaTotali. LoadDropDown binds the partition and year lists that supply
' those filter values.
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports GestionaleSempliceDataModels.ViewModels
Imports DevComponents.DotNetBar
Imports System.Data
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels.BusinessManager
Partial Public Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Disposing the form releases it and its controls, which also closes it.
    ''' </summary>
    Private Sub btnChiudi_Click(sender As Object, e As EventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource, so the bound items show their Value
    ''' text and SelectedValue returns their Key. Any error is rethrown unchanged to the caller.
    ''' </summary>
    Public Sub LoadDropDown()
        Try
            Me.cboPartizione.DisplayMember = "Value"
            Me.cboPartizione.ValueMember = "Key"
            Me.cboAnno.DisplayMember = "Value"
            Me.cboAnno.ValueMember = "Key"

            Dim _repo As New RepoLiquidazioneIVA
            Me.cboPartizione.DataSource = _repo.ListaLiquidazioneIVA
            Me.cboAnno.DataSource = _repo.ListaAnni

            _repo = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the filter controls, runs the stored procedure and fills both grids and the totals
    ''' labels. It then loads the surcharge, pro-rata, advance and previous-balance values into
    ''' labels and fields before recomputing the totals.
    ''' </summary>
    Private Sub Load_Lsw()
        With Me
            Dim Anno As Integer
            Dim Partizione As Integer

            Dim Tipologia As Integer

            Dim Data1 As Date
            Dim Data2 As Date

            ' Nothing is loaded unless ControllaDate returns True.
            If Me.ControllaDate() Then
                ' The Integer column counts act as Booleans, so any count above zero passes. If
                ' InitListe has not built the columns yet, the method ends here.
                If .dgrVendite.Columns.Count AndAlso
                        .dgrAcquisti.Columns.Count Then

                    ' Unparseable or missing selections fall back to 0 or an empty string. This is
                    ' what makes the zero checks further down work.
                    Anno = Utility.TryParse(.cboAnno.SelectedValue, 0)
                    Partizione = Utility.TryParse(.cboPartizione.SelectedValue, 0)
                    Dim Segno As String = Utility.TryParse(.cboSegnoImporto.Text, "")
                    Dim Importo As Decimal = Utility.EuroIn(Utility.tryparseDecimal(.txt_Importo.Text, 0), 0)

                    ' Tipologia stays 0 when no item is selected.
                    If .cboTipologia.SelectedItem IsNot Nothing Then
                        Tipologia = DirectCast(.cboTipologia.SelectedItem, KeyValuePair).Key
                    End If

                    ' Rebuilding each Date from year, month and day drops the time part. For
                    ' example, a picker value of 14:30 on a given day becomes 00:00 on that day.
                    If .pnlDate.Visible Then
                        Data1 = New Date(Me.dtpDataDal.Value.Year, Me.dtpDataDal.Value.Month, Me.dtpDataDal.Value.Day)
                        Data2 = New Date(Me.dtpDataAl.Value.Year, Me.dtpDataAl.Value.Month, Me.dtpDataAl.Value.Day)

                    Else
                        ' Without the date panel, both a year and a partition are required. The
                        ' early exit comes before the grids are cleared, so the rows already shown
                        ' stay in place.
                        If Anno = 0 Then Exit Sub
                        If Partizione = 0 Then Exit Sub
                    End If

                    .dgrVendite.Rows.Clear()
                    .dgrAcquisti.Rows.Clear()

                    Dim ds As New DataSet
                    ' Parameters are bound by name to the stored procedure. The date-range
                    ' parameters are always sent, as DBNull when the date panel is hidden.
                    Dim da As New MySqlDataAdapter("Sel_Lista_Documenti_LiquidazioneIVA", CurrentSession.DbConnection)

                    da.SelectCommand.CommandType = CommandType.StoredProcedure
                    da.SelectCommand.Parameters.AddWithValue("@Partizione", Partizione)
                    da.SelectCommand.Parameters.AddWithValue("@Anno", Anno)
                    da.SelectCommand.Parameters.AddWithValue("@Segno", Segno)
                    da.SelectCommand.Parameters.AddWithValue("@Importo", Importo)
                    da.SelectCommand.Parameters.AddWithValue("@Tipologia", Tipologia)
                    If .pnlDate.Visible Then
                        da.SelectCommand.Parameters.AddWithValue("@datdal", Data1)
                        da.SelectCommand.Parameters.AddWithValue("@datal", Data2)

                    Else
                        da.SelectCommand.Parameters.AddWithValue("@datdal", DBNull.Value)
                        da.SelectCommand.Parameters.AddWithValue("@datal", DBNull.Value)

                    End If
                    ' The code expects two result sets: table 0 fills the sales grid and table 1
                    ' fills the purchases grid.
                    da.Fill(ds)

                    ' The totals are reset first, so an empty result leaves zero counts and zero
                    ' amounts on screen.
                    Me.lblTotDocVendite.Text = 0
                    Me.lblTotDocAcquisti.Text = 0

                    Me.lblTotIVAdebito.Text = Utility.EuroOut(0, "2")
                    Me.lblTotIVAcredito.Text = Utility.EuroOut(0, "2")

                    If ds IsNot Nothing AndAlso
                            ds.Tables.Count Then

                        If ds.Tables(0).Rows.Count > 0 Then
                            For Each r As DataRow In ds.Tables(0).Rows

                                ' CreateCells gives the row one cell per grid column. The counter
                                ' c walks cells 0 to 5 in the order InitListe added the columns.
                                ' The hidden seventh column is left empty.
                                Dim row As New DataGridViewRow
                                row.CreateCells(.dgrVendite)

                                Dim c As Integer = 0

                                ' A null or unparseable date is shown as 1 January 1900.
                                row.Cells(c).Value = Utility.DateOutput(Utility.TryParse(r("data"), New Date(1900, 1, 1)))
                                c += 1

                                ' Sales rows take their number from Protocollo, while purchase
                                ' rows read Numero.
                                row.Cells(c).Value = Utility.TryParse(r("Protocollo"), "")
                                c += 1

                                row.Cells(c).Value = Utility.TryParse(r("Tipo"), "")
                                c += 1

                                row.Cells(c).Value = Utility.TryParse(r("Controparte"), "")
                                c += 1

                                row.Cells(c).Value = Utility.EuroOut(Utility.tryparseDecimal(r("totale"), 0), "2")
                                c += 1

                                row.Cells(c).Value = Utility.EuroOut(Utility.tryparseDecimal(r("Imposta"), 0), "2")

                                .dgrVendite.Rows.Add(row)
                            Next

                            ' The overall tax total is read from the first row only, so the
                            ' procedure has to carry ImpostaTotale on that row.
                            Me.lblTotIVAdebito.Text = Utility.EuroOut(Utility.tryparseDecimal(ds.Tables(0).Rows(0)("ImpostaTotale"), 0), "2")
                            Me.lblTotDocVendite.Text = ds.Tables(0).Rows.Count.ToString
                        End If

                        If ds.Tables(1).Rows.Count > 0 Then
                            For Each r As DataRow In ds.Tables(1).Rows

                                Dim row As New DataGridViewRow
                                row.CreateCells(.dgrAcquisti)

                                Dim c As Integer = 0

                                row.Cells(c).Value = Utility.DateOutput(Utility.TryParse(r("data"), New Date(1900, 1, 1)))
                                c += 1

                                row.Cells(c).Value = Utility.TryParse(r("Numero"), "")
                                c += 1

                                row.Cells(c).Value = Utility.TryParse(r("Tipo"), "")
                                c += 1

                                row.Cells(c).Value = Utility.TryParse(r("Controparte"), "")
                                c += 1

                                row.Cells(c).Value = Utility.EuroOut(Utility.tryparseDecimal(r("totale"), 0), "2")
                                c += 1

                                row.Cells(c).Value = Utility.EuroOut(Utility.tryparseDecimal(r("Imposta"), 0), "2")

                                .dgrAcquisti.Rows.Add(row)
                            Next

                            ' As with sales, the purchase tax total comes from the first row of
                            ' table 1.
                            Me.lblTotIVAcredito.Text = Utility.EuroOut(Utility.tryparseDecimal(ds.Tables(1).Rows(0)("ImpostaTotale"), 0), "2")
                            Me.lblTotDocAcquisti.Text = ds.Tables(1).Rows.Count.ToString
                        End If
                    End If

                    ' Clears the selection so no row appears highlighted after reloading.
                    .dgrVendite.ClearSelection()
                    .dgrAcquisti.ClearSelection()

                    'Cerca Maggioraz o PRO RATA
                    Using db As New GSDataModel
                        ' Each setting is one Dat_LiquidazioneIVA row keyed by code, year and
                        ' partition. FirstOrDefault returns Nothing when the row is absent, and
                        ' that case is treated as 0. When the date panel is used, Anno and
                        ' Partizione may be 0 and are matched as they are.
                        Dim _rata As Dat_LiquidazioneIVA = (From c In db.Dat_LiquidazioneIVA
                                                            Where c.CodicePartLiqIva = "MAG" AndAlso c.AnnoPartLiqIva = Anno AndAlso c.IdPartLiqIva = Partizione).FirstOrDefault

                        If _rata Is Nothing Then
                            Me.lnk_Magg.Text = "Maggiorazione ( 0%)"
                            Me.PercMaggiorazione = 0
                        Else
                            Me.lnk_Magg.Text = "Maggiorazione ( " & _rata.Importo & "%)"
                            Me.PercMaggiorazione = _rata.Importo
                        End If


                        ' Same lookup for the pro-rata percentage, which is kept in PercProRata as
                        ' well as shown on the link text.
                        _rata = (From c In db.Dat_LiquidazioneIVA
                                 Where c.CodicePartLiqIva = "PROR" AndAlso c.AnnoPartLiqIva = Anno AndAlso c.IdPartLiqIva = Partizione).FirstOrDefault

                        If _rata Is Nothing Then
                            Me.lnkProrata.Text = "Pro rata ( 0%)"
                            Me.PercProRata = 0
                        Else
                            Me.lnkProrata.Text = "Pro rata ( " & _rata.Importo & "%)"
                            Me.PercProRata = _rata.Importo
                        End If

                        'Cerca gli Altri Valori
                        _rata = (From c In db.Dat_LiquidazioneIVA
                                 Where c.CodicePartLiqIva = "SALDOACC" AndAlso c.AnnoPartLiqIva = Anno AndAlso c.IdPartLiqIva = Partizione).FirstOrDefault
                        ' The advance amount is only displayed; no field keeps it.
                        If _rata Is Nothing Then
                            Me.lblAcconto.Text = Utility.EuroOut(0, "2")
                        Else
                            Me.lblAcconto.Text = Utility.EuroOut(_rata.Importo, "2")
                        End If

                        _rata = (From c In db.Dat_LiquidazioneIVA
                                 Where c.CodicePartLiqIva = "SALPR" AndAlso c.AnnoPartLiqIva = Anno AndAlso c.IdPartLiqIva = Partizione).FirstOrDefault
                        ' SaldoPrecedente keeps the stored sign, but the label always shows the
                        ' magnitude. For example, -150 is kept as -150 and displayed as 150, and 0
                        ' is displayed as 0.
                        If _rata Is Nothing Then
                            Me.SaldoPrecedente = 0
                            Me.lblSaldoPrec.Text = Utility.EuroOut(0, "2")
                        Else
                            Me.SaldoPrecedente = _rata.Importo
                            If SaldoPrecedente > 0 Then
                                Me.lblSaldoPrec.Text = Utility.EuroOut(_rata.Importo, "2")
                            Else
                                Me.lblSaldoPrec.Text = Utility.EuroOut(_rata.Importo * -1, "2")
                            End If
                        End If


                    End Using


                    ' Runs last, after the grids, labels and the PercMaggiorazione, PercProRata
                    ' and SaldoPrecedente fields have all been set for this load.
                    Me.AggiornaTotali()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removes existing rows and columns and rebuilds seven identical columns on each grid; only
    ''' the counterparty and VAT headers differ. The column order must match the cell positions
    ''' Load_Lsw writes.
    ''' </summary>
    Private Sub InitListe()
        Me.dgrVendite.Rows.Clear()
        Me.dgrVendite.Columns.Clear()
        Me.dgrAcquisti.Rows.Clear()
        Me.dgrAcquisti.Columns.Clear()

        ' This single style instance is shared by every right-aligned column, so changing it later
        ' affects all of them.
        Dim Cs As New DataGridViewCellStyle

        Cs.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim t As New DataGridViewTextBoxColumn
        With t
            .HeaderText = "Data"
        End With
        Me.dgrVendite.Columns.Add(t)

        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "N."
            .DefaultCellStyle = Cs
            .Width = 100
        End With
        Me.dgrVendite.Columns.Add(t)

        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "Documento"
            .Width = 150
        End With
        Me.dgrVendite.Columns.Add(t)

        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "Cliente"
            .Width = 250
        End With
        Me.dgrVendite.Columns.Add(t)

        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "Tot.dovuto"
            .DefaultCellStyle = Cs
            .Width = 100
        End With
        Me.dgrVendite.Columns.Add(t)

        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "Iva a debito"
            .DefaultCellStyle = Cs
            .Width = 100
        End With
        Me.dgrVendite.Columns.Add(t)

        ' The hidden IdValuta column is never written by Load_Lsw.
        t = New DataGridViewTextBoxColumn
        With t
            .HeaderText = "IdValuta"
            .DefaultCellStyle = Cs
            .Visible = False
        End With
        Me.dgrVendite.Columns.Add(t)

        ' Inside the nested With t blocks, the leading dot refers to the column. After each End
        ' With it refers to dgrAcquisti again, so .Columns.Add targets the purchases grid.
        With Me.dgrAcquisti
            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "Data"
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "N."
                .DefaultCellStyle = Cs
                .Width = 100
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "Documento"
                .Width = 150
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "Fornitore"
                .Width = 250
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "Tot.dovuto"
                .DefaultCellStyle = Cs
                .Width = 100
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "Iva a credito"
                .DefaultCellStyle = Cs
                .Width = 100
            End With
            .Columns.Add(t)

            t = New DataGridViewTextBoxColumn
            With t
                .HeaderText = "IdValuta"
                .DefaultCellStyle = Cs
                .Visible = False
            End With
            .Columns.Add(t)

        End With

    End Sub

End Class
