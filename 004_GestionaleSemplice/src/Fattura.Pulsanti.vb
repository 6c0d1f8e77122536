' Button and menu handlers for the invoice form. Saving may be followed by the mail layout dialog.
' The open document can be turned into a new credit note that refers to it. The payments grid is
' refilled from the data model while TotaleSaldato is summed.
Imports GestionaleSempliceDataModels

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements SupportUtility.ICalledFormSelProdotto

#Region "Dichiarazioni"

#End Region

#Region "Save"
    ''' <summary>
    ''' The mail dialog opens only after SalvaModifiche succeeds, and only for invoice, credit note
    ''' or quote types when account 1 has FlgAbilitaInvio set. If saving fails, the form stays open.
    ''' </summary>
    Private Sub cmdSave_Click() Handles cmdSave.Click
        Try
            If SalvaModifiche(False) Then
                Dim accountRow As DataRow = GetImpostazioniAccountEmail(1)
                If (tipologia = EnumTipologieDocumenti.FATTURA Or tipologia = EnumTipologieDocumenti.NOTACREDITO Or tipologia = EnumTipologieDocumenti.PREVENTIVO) And IntToBool(TryParse(accountRow("FlgAbilitaInvio"), 0), False) Then
                    Dim cliente As New ClsClienti(TryParse(cboCliente.SelectedValue, 0))
                    ' If parsing fails, the date falls back to 1 January 1900 and the number falls
                    ' back to 0.
                    Dim frmMailLayout As New FrmMailLayout With {.Cliente = cliente, .idOrdine = idOrdine, .tipologia = CByte(tipologia), .IdSottoTipoFattura = IdSottoTipoFattura, .dataOrdine = TryParse(dtpData.Value, New Date(1900, 1, 1)), .propNumero = TryParse(txtNumeroFattura.Text, 0)}
                    ' The protocol is the number followed by the numbering text. For example,
                    ' number 12 with numbering "/A" gives "12/A".
                    frmMailLayout.propProtocollo = frmMailLayout.propNumero.ToString() + cboNumerazione.Text
                    frmMailLayout.ShowDialog()
                End If
                ' ShowDialog blocks, so the form is disposed only after the mail dialog closes.
                Me.Dispose()
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Order matters here. The reference text reads the old number, numbering and date before the
    ''' date is reset and the numbering reloads. idOrdine is copied to idOrdineRelativo before it is
    ''' set to 0.
    ''' </summary>
    Private Sub btnNotaCredito_Click(sender As Object, e As System.EventArgs) Handles btnNotaCredito.Click
        Try
            YearFattura = 0
            Me.Text = "Nota di Credito"
            lblTotaleFattura.Text = "Totale Nota Credito"
            loading = True
            txt_NCRifFattura.Visible = True
            txt_NCRifFattura.Text = "rif. fatt. " + txtNumeroFattura.Text + cboNumerazione.Text + " del " + dtpData.Value.ToString("dd/MM/yyyy")
            txtNote.Text = ""
            dtpData.Value = Now
            idOrdineRelativo = idOrdine
            idOrdine = 0
            tipologia = EnumTipologieDocumenti.NOTACREDITO
            IdSottoTipoFattura = 0
            LoadNumerazione()
            ' loading is cleared before GeneraNumeroFattura runs, so the number is generated
            ' against the reloaded numbering.
            loading = False
            GeneraNumeroFattura()
            PreparaListaProdottiConSoloProdotti()
            LoadCausali()

            ' Hidden so the same form cannot be converted twice.
            btnNotaCredito.Visible = False
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets three link columns to "0" on every product row, so the rows no longer point to the
    ''' original order, acconto or DDT.
    ''' </summary>
    Private Sub PreparaListaProdottiConSoloProdotti()

        Dim numero As Integer = dgrProdotti.Rows.Count - 1

        For Each row As DataGridViewRow In dgrProdotti.Rows
            row.Cells(IndexOrdineOriginarioFAcconto).Value = "0"
            row.Cells(IndexProdOrdineAttuale).Value = "0"
            row.Cells(IndexColDDT).Value = "0"
        Next

        DisabilitaInsertProdotti(True)
        DisabilitaInsertDocumenti(False)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Dispose()
    End Sub


    Private Sub btnEmettiFattura_Click(sender As Object, e As EventArgs) Handles btnEmettiFattura.Click
        Try
            ' The menu opens at a fixed point relative to the form. Any exception is ignored.
            Dim ptIni As New Point(435, 550)
            MenuNuovo.Show(Me, ptIni)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns before resetting anything if the grid has no columns yet. When idOrdine is 0, it
    ''' returns after clearing, which leaves the grid empty and TotaleSaldato at 0.
    ''' </summary>
    Private Sub LoadDettagliPagamenti()
        If dgrPagamenti.Columns.Count = 0 Then Return
        TotaleSaldato = 0
        dgrPagamenti.Rows.Clear()
        If idOrdine = 0 Then Return

        Try
            Using GSDC As New GSDataModel
                ' This is an inner join, so a payment whose type is missing from TipoPagamento
                ' does not appear.
                Dim ListPagamenti = (From pag In GSDC.Pagamento Join tpPag In GSDC.TipoPagamento On pag.idTipoPagamento Equals tpPag.idTipoPagamento Where pag.idOrdine = CLng(idOrdine) Select pag.idPagamento, pag.importo, tpPag.idTipoPagamento, tpPag.nome, pag.data, pag.saldato, pag.note).ToList

                For Each pag As Object In ListPagamenti
                    Dim row As New DataGridViewRow
                    row.CreateCells(dgrPagamenti)

                    ' The cell layout is: 0 id, 1–2 untouched, 3 date, 4 amount, 5 type name, 6
                    ' note, 7 paid flag, 8 type id.
                    Dim i As Integer = 0
                    row.Cells(i).Value = pag.idPagamento
                    i += 3
                    row.Cells(i).Value = DateOutput(pag.data)
                    i += 1
                    row.Cells(i).Value = EuroOut(tryparseDecimal(pag.importo, 0), "2")
                    If pag.saldato Then
                        ' Only paid payments count. For example, a paid payment of 100 and an
                        ' unpaid one of 50 give TotaleSaldato = 100.
                        TotaleSaldato += pag.importo
                    End If

                    i += 1
                    row.Cells(i).Value = pag.nome
                    i += 1
                    row.Cells(i).Value = pag.note
                    i += 1
                    row.Cells(i).Value = ConvertBitToString(CShort(BoolToInt(pag.saldato, 0)))

                    i += 1
                    row.Cells(i).Value = pag.idTipoPagamento
                    dgrPagamenti.Rows.Add(row)
                Next
            End Using
            dgrPagamenti.ClearSelection()
        Catch ex As Exception
            ' Errors are passed to the caller instead of being shown here.
            Throw ex
        End Try

    End Sub
End Class
