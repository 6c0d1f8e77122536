Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports System.Data.Entity

Partial Public Class FatturaAcquisto

    ''' <summary>
    ''' Updates a saved document in one transaction, as InsertFattura stores a new one: the
    ''' header, the lines (new, changed, deleted) with their stock movements written anew, and the
    ''' payments. When IbStampa is True it reloads the detail grids instead of showing a message.
    ''' </summary>
    Private Sub ModificaFattura(ByVal IbStampa As Boolean)
        ' DataFattura feeds both the header and every stock movement written below, so the
        ' document and its movements always share one date.
        Dim DataFattura As Date = Convert.ToDateTime(dtpData.Value)
        Dim IdFornitore As Integer = Utility.TryParse(cboProvenienzaFornitore.SelectedValue, 0)
        ' Every movement written below gets this same fixed expiry date.
        Dim DataScadenza As DateTime = Convert.ToDateTime("01/01/1900")
        Dim Protocollo As Integer = Utility.TryParse(txt_protocollo.Text, 0)
        Dim k As Short = Utility.TryParse(cboNumerazione.SelectedValue, 0)
        ' Type 4 (invoice) loads stock, type 5 (return note) unloads it.
        Dim segnomov As Boolean = Idtipologia = PrivateModels.Enum.TipologiaDocumenti.FatturaAcquisto
        ' Only invoices and supplier returns take the causale from CboCausale. Any other type gets
        ' -1, which is written to each line and each movement.
        Dim tipomovimento As Integer = If(Idtipologia = PrivateModels.Enum.TipologiaDocumenti.FatturaAcquisto OrElse Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore, CboCausale.SelectedValue, -1)
        ' The context and transaction span every save up to Commit, so a failure at any
        ' SaveChanges rolls back the header, lines, movements and payments together.
        Using md As New GSDataModel
            Using Transaction As DbContextTransaction = md.Database.BeginTransaction
                Try
                    ' First throws if the document no longer exists, which lands in the Catch and
                    ' rolls everything back.
                    Dim fattura = md.FatturaAcquisto.First(Function(f) f.idFatturaAcquisto = IdFattura)
                    With fattura
                        .numero = Utility.TryParse(txtNumeroFattura.Text, "")
                        .Progressivo = Protocollo
                        .data = DataFattura
                        .imponibile = Utility.tryparseDecimal(txtTotaleImponibile.Text, 0)
                        .imposte = Utility.tryparseDecimal(txtTotaleIva.Text, 0)
                        .totale = Utility.tryparseDecimal(txtTotaleFattura.Text, 0)
                        .idFornitore = IdFornitore
                        ' The stored protocol is the number followed by the series text: protocol
                        ' 12 with series text "A" gives "12A".
                        .protocollo = Protocollo.ToString + cboNumerazione.Text
                        .IdNumDoc = IIf(k = 0, Nothing, k)
                        .Note = Utility.TryParse(txtNote.Text, "")
                        ' Both labels hold EuroOut text set by RefreshSaldipagamento, parsed back
                        ' here. Unparsable text becomes 0.
                        .ImportoDaSaldare = Utility.tryparseDecimal(lblDaSaldare.Text, 0)
                        .ImportoSaldato = Utility.tryparseDecimal(lblSaldato.Text, 0)
                        ' Only returns store a destination address. For an invoice the saved field
                        ' keeps its value.
                        If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore Then .IdIndirizzoSpedizione = Utility.TryParse(cboIndirizzoDestinazione.SelectedValue, 0)
                    End With

                    ' The movements of the document's lines are written anew from the grid.
                    md.MovimentoMagazzino.RemoveRange(md.MovimentoMagazzino.Where(Function(m) m.idFatturaAcquisto = IdFattura))
                    ' Deletes only the lines whose ids were collected in ListaDelProdotti. This
                    ' save commits those deletions and the movement removal before the grid is
                    ' walked.
                    md.ProdottoFatturaAcquisto.RemoveRange(md.ProdottoFatturaAcquisto.Where(Function(p) ListaDelProdotti.Contains(p.IdFAProdotto)))
                    md.SaveChanges()

                    For Each riga As DataGridViewRow In dgrProdotti.Rows
                        ' Cell 0 holds the line's database id. A blank or 0 id marks a row added
                        ' in the form, which is inserted as a new line.
                        Dim IdRiga As Integer = Utility.TryParse(riga.Cells(0).Value, 0)
                        Dim PrezzoAcquisto As String = CStr(riga.Cells(7).Value)
                        Dim aliquotaIva As String = CStr(riga.Cells(8).Value)
                        Dim quantita As String = CStr(riga.Cells(6).Value)
                        Dim Prezzo As Decimal = Utility.tryparseDecimal(PrezzoAcquisto, 0)
                        Dim qta As Decimal = Utility.tryparseDecimal(quantita, 0)
                        Dim idProdotto As Long = Utility.TryParse(riga.Cells(1).Value, 0)
                        Dim idConto As Short = Utility.TryParse(riga.Cells(11).Value, 0)
                        Dim idTipoRiga As Short = Utility.TryParse(riga.Cells(IndexColTipoRow).Value, 0)
                        Dim prodottoco As ProdottoFatturaAcquisto
                        If IdRiga > 0 Then
                            ' First throws if the id is not found, which rolls the whole update
                            ' back.
                            prodottoco = md.ProdottoFatturaAcquisto.First(Function(p) p.IdFAProdotto = IdRiga)
                        Else
                            prodottoco = New ProdottoFatturaAcquisto With {.idFatturaAcquisto = IdFattura}
                            md.ProdottoFatturaAcquisto.Add(prodottoco)
                        End If
                        With prodottoco
                            .idProdotto = IIf(idProdotto = 0, Nothing, idProdotto)
                            ' An empty cell is stored as Nothing, while non-blank text that does
                            ' not parse is stored as 0. For example, "" gives Nothing and "abc"
                            ' gives 0.
                            .iva = IIf(aliquotaIva = "", Nothing, Utility.tryparseDecimal(aliquotaIva, 0))
                            .qta = IIf(quantita = "", Nothing, qta)
                            .prezzo = IIf(PrezzoAcquisto = "", Nothing, Prezzo)
                            .idTipoMovimento = tipomovimento
                            .nome = Utility.TryParse(riga.Cells(4).Value, "")
                            .IdTipologiaRow = idTipoRiga
                            .IdContoSpese = IIf(idConto = 0, Nothing, idConto)
                        End With
                        md.SaveChanges()
                        ' Stock moves only for rows of type 1 whose product has FlgMovMagazzino =
                        ' 1. Other rows keep their line but get no movement.
                        If idTipoRiga = 1 Then
                            Dim prod As ProdottiLista = (From p As ProdottiLista In (New RepoProdotti).ListaProdottiListe
                                                         Where p.idProdotto = idProdotto).FirstOrDefault()
                            If prod.FlgMovMagazzino = 1 Then
                                ' The movement takes qta and Prezzo as parsed, so a blank quantity
                                ' leaves the line's qta as Nothing but gives the movement a qta of
                                ' 0.
                                md.MovimentoMagazzino.Add(New MovimentoMagazzino With {.IdFAProdotto = prodottoco.IdFAProdotto,
                                                                                       .idProdotto = prod.idProdotto,
                                                                                       .idTipoMovimento = tipomovimento,
                                                                                       .data = DataFattura,
                                                                                       .qta = qta,
                                                                                       .scadenza = DataScadenza,
                                                                                       .causale = CboCausale.Text,
                                                                                       .segno = segnomov,
                                                                                       .idFornitore = IdFornitore,
                                                                                       .idFatturaAcquisto = IdFattura,
                                                                                       .prezzoAcquisto = Prezzo})
                            End If
                        End If
                    Next

                    md.Pagamento.RemoveRange(md.Pagamento.Where(Function(p) ListaDelPagamenti.Contains(p.idPagamento)))
                    For Each k2 As DataGridViewRow In dgrPagamenti.Rows
                        ' As with the lines, an id of 0 in cell 0 means a payment added in the
                        ' form.
                        Dim IdPagamento As Integer = Utility.TryParse(k2.Cells(0).Value, 0)
                        Dim Pagam As Pagamento
                        If IdPagamento > 0 Then
                            Pagam = md.Pagamento.First(Function(p) p.idPagamento = IdPagamento)
                        Else
                            Pagam = New Pagamento With {.idFatturaAcquisto = IdFattura}
                            md.Pagamento.Add(Pagam)
                        End If
                        With Pagam
                            .importo = Utility.tryparseDecimal(k2.Cells(4).Value, 0)
                            ' A date cell that does not parse falls back to 1 January 1900.
                            .data = Utility.TryParse(k2.Cells(3).Value, New Date(1900, 1, 1))
                            .idTipoPagamento = Utility.TryParse(k2.Cells(8).Value, 0)
                            ' A payment is settled only when the cell text is exactly "Si",
                            ' matching what LoadDettagliPagamenti writes.
                            .saldato = IIf(k2.Cells(7).Value = "Si", 1, 0)
                            .note = k2.Cells(6).Value
                        End With
                    Next
                    md.SaveChanges()
                    ' Commit runs only after the final save has succeeded.
                    Transaction.Commit()
                Catch ex As Exception
                    Transaction.Rollback()
                    ' Rethrowing keeps the original exception for the caller. The grids are not
                    ' reloaded and no message is shown.
                    Throw
                End Try
            End Using
        End Using
        ' For printing, both grids are reloaded from the database so that new rows carry their
        ' ids. The deleted-id lists are also cleared, so a later save does not try to delete those
        ' rows again.
        If IbStampa Then
            LoadDettaglioProdotti()
            LoadDettagliPagamenti()
            ListaDelPagamenti.Clear()
            ListaDelProdotti.Clear()
        ElseIf Idtipologia = PrivateModels.Enum.TipologiaDocumenti.FatturaAcquisto Then
            MessageBox.Show("Fattura modificata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Bolla di reso modificata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
