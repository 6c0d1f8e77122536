' Builds the column layouts of the invoice form's product-line and payment grids, and fills the
' product grid from the database. InitGrigliaProdotti adds the product columns in a fixed order.
' LoadDettagliFattura then writes cells by that position, partly as literal numbers and partly
' through the form's Index fields, so the two methods must agree on the order. Loading runs one
' stored procedure: its first result set becomes grid rows with computed taxable and gross
' amounts, and its second can select a warehouse causal. The form's Duplica flag,
' IdSottoTipoFattura and idOrdine decide which rows are copied and which columns show.
' InitGrigliaPagamenti only prepares the empty payment grid.
Imports GestionaleSempliceDataModels
Imports SupportUtility
Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto

    ''' <summary>
    ''' Fills dgrProdotti from the two result sets of Sel_DettaglioFatture. Cell positions
    ''' written here must match the column order built in InitGrigliaProdotti.
    ''' </summary>
    Private Sub LoadDettagliFattura()
        ' With no columns, CreateCells would give a row without cells, so loading is skipped
        ' entirely until InitGrigliaProdotti has run.
        If Me.dgrProdotti.Columns.Count = 0 Then Exit Sub
        Me.dgrProdotti.Rows.Clear()
        Dim ds As System.Data.DataSet
        Dim Da As MySql.Data.MySqlClient.MySqlDataAdapter

        ds = New System.Data.DataSet
        ' The form's idOrdine is sent as the @idFattura parameter. The procedure's first result
        ' set holds the lines and the second, when it is not empty, holds the causal id read
        ' further down.
        Da = New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_DettaglioFatture", CurrentSession.DbConnection)
        Da.SelectCommand.CommandType = CommandType.StoredProcedure
        Da.SelectCommand.Parameters.AddWithValue("@idFattura", idOrdine)
        Da.Fill(ds)
        ' When there are no lines, the grid stays empty, the causal set is not read, and execution
        ' still reaches the sub-type check at the end.
        If ds Is Nothing OrElse ds.Tables.Count <= 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            'nn faccio nulla, non ci sono righe associate a questo documento
        Else
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim gRow As New DataGridViewRow
                gRow.CreateCells(Me.dgrProdotti)
                Dim i As Integer = 0
                ' Each column is read through the helper parse functions with 0 as the fallback,
                ' so a DBNull or unparsable value gives zero instead of an exception.
                Dim IdTipologiaRow As Integer = TryParse(dr("IdTipologiaRow"), 0)
                Dim Prezzo As Decimal = tryparseDecimal(dr("prezzo"), 0)
                Dim Sconto As Decimal = tryparseDecimal(dr("sconto"), 0)
                Dim Iva As Decimal = tryparseDecimal(dr("iva"), 0)
                Dim Qta As Decimal = tryparseDecimal(dr("qta"), 0)
                Dim IdDDT As Long = TryParse(dr("IdDDT"), 0)
                ' Outside duplication every row is loaded. While duplicating, only NORMALE rows
                ' are copied, and rows of any other type are skipped with no grid row created.
                If Not Duplica OrElse IdTipologiaRow = PrivateModels.Enum.TipoDettaglioFattura.NORMALE Then
                    ' A duplicated normal line loses its transport-document id, so the copy is no
                    ' longer tied to that document.
                    If Duplica AndAlso IdTipologiaRow = PrivateModels.Enum.TipoDettaglioFattura.NORMALE Then IdDDT = 0
                    gRow.Cells(i).Value = TryParse(dr("IdProdOrdine"), 0)
                    i += 1
                    gRow.Cells(i).Value = TryParse(dr("idProdotto"), 0)
                    i += 1
                    ' The index i walks the columns: 0 IdProdOrdine, 1 idProdotto, 2 lotto, then 3
                    ' scadenza below, then a jump of three past the two image columns to 6, the
                    ' product or document name.
                    gRow.Cells(i).Value = "" 'lotto
                    ' Cells 4 and 5 are the Elimina and Modifica image columns. A transparent
                    ' bitmap replaces their icon: only the delete icon on the lines of a deferred invoice
                    ' other than type 6, both icons on lines that have a linked record.
                    If IdSottoTipoFattura = IdSottotipo.Differita AndAlso IdTipologiaRow <> TipoRige.DDT Then
                        gRow.Cells(4).Value = New Bitmap(My.Resources.trasparente22)
                    ElseIf TryParse(dr("ExistsCollegato"), 0) = 1 Then
                        gRow.Cells(4).Value = New Bitmap(My.Resources.trasparente22)
                        gRow.Cells(5).Value = New Bitmap(My.Resources.trasparente22)
                    End If
                    i += 1
                    gRow.Cells(i).Value = ""
                    ' Adding 3 moves from column 3 (scadenza) to column 6, skipping the Elimina
                    ' and Modifica image cells at 4 and 5.
                    i += 3
                    gRow.Cells(i).Value = TryParse(dr("nome"), "")
                    ' Advance rows leave quantity and price (7 and 8) blank and write only Iva
                    ' (10), Imponibile (11) and Totale (12). Columns 7 to 9 are also hidden for
                    ' advance invoices.
                    If IdTipologiaRow = TipoRige.ACCONTO Then
                        i += 1
                        gRow.Cells(i).Value = ""
                        i += 1
                        gRow.Cells(i).Value = ""
                        If dr("Imponibile") Is DBNull.Value Then
                            If Sconto > 0 Then
                                ' Without a stored Imponibile, the amount is derived from price,
                                ' quantity and discount: price 10, qty 3, discount 20 gives 10 × 3
                                ' × 0.8 = 24.
                                gRow.Cells(11).Value = EuroOut((Prezzo * Qta * (1 - (Sconto / 100))), "2")
                            Else
                                gRow.Cells(11).Value = EuroOut((Prezzo * Qta), 4)
                            End If
                        Else
                            gRow.Cells(11).Value = EuroOut(tryparseDecimal(dr("Imponibile"), 0), "2")
                        End If
                        ' Iva must be written before the gross below, because the gross is
                        ' computed by reading cells 10 and 11 back.
                        gRow.Cells(10).Value = Iva
                        If dr("Lordo") Is DBNull.Value Then
                            ' The gross is the taxable amount taken back from the formatted cell
                            ' 11 and raised by the Iva percentage: taxable 24 with Iva 22 gives 24
                            ' × 122 / 100 = 29.28. It therefore depends on tryparseDecimal reading
                            ' EuroOut's output.
                            gRow.Cells(12).Value = EuroOut(((tryparseDecimal(gRow.Cells(11).Value, 0) * (100 + tryparseDecimal(gRow.Cells(10).Value, 0))) / 100), "2")
                        Else
                            gRow.Cells(12).Value = EuroOut(tryparseDecimal(dr("Lordo"), 0), "2")
                        End If
                    Else
                        i += 1
                        ' IIf evaluates both branches. Qta, Prezzo and the other values were
                        ' already defaulted to 0, so the unused branch still runs without error,
                        ' and a DBNull column shows as an empty cell.
                        gRow.Cells(i).Value = IIf(dr("qta") Is DBNull.Value, "", Qta)
                        i += 1
                        gRow.Cells(i).Value = IIf(dr("prezzo") Is DBNull.Value, "", EuroOut(Prezzo, 4))
                        gRow.Cells(9).Value = IIf(dr("sconto") Is DBNull.Value, "", EuroOut(Sconto, "2"))
                        ' A stored Imponibile takes precedence over the amount computed from
                        ' price, quantity and discount.
                        If dr("Imponibile") Is DBNull.Value Then
                            If Sconto > 0 Then
                                ' An empty price leaves the taxable cell empty, and the gross
                                ' computation below then also yields an empty cell.
                                gRow.Cells(11).Value = IIf(dr("prezzo") Is DBNull.Value, "", EuroOut((Prezzo * Qta * (1 - (Sconto / 100))), 4))
                            Else
                                gRow.Cells(11).Value = IIf(dr("prezzo") Is DBNull.Value, "", EuroOut((Prezzo * Qta), 4))
                            End If
                        Else
                            gRow.Cells(11).Value = EuroOut(tryparseDecimal(dr("Imponibile"), 0), 4)
                        End If
                        ' The Iva cell holds the rate as a number. The gross formula reads it as a
                        ' percentage, so a rate of 0 gives a gross equal to the taxable amount.
                        gRow.Cells(10).Value = IIf(dr("iva") Is DBNull.Value, "", Iva)
                        If dr("Lordo") Is DBNull.Value Then
                            gRow.Cells(12).Value = IIf(dr("prezzo") Is DBNull.Value, "", EuroOut(((tryparseDecimal(gRow.Cells(11).Value, 0) * (100 + tryparseDecimal(gRow.Cells(10).Value, 0))) / 100), "2"))
                        Else
                            gRow.Cells(12).Value = IIf(dr("Lordo") Is DBNull.Value, "", EuroOut(tryparseDecimal(dr("Lordo"), 0), "2"))
                        End If
                    End If
                    ' The withholding column is filled only while the withholding box is checked.
                    ' The bitmap's Tag records the state as "0" or "1" next to the check or
                    ' uncheck image shown.
                    If Me.chkRitenuta.Checked Then
                        If TryParse(dr("FlgRitAcconto"), 0) = 0 Then
                            gRow.Cells(Me.IndexColCheckRitenuta).Value = My.Resources.uncheck
                            CType(gRow.Cells(Me.IndexColCheckRitenuta).Value, Bitmap).Tag = "0"
                        Else
                            gRow.Cells(Me.IndexColCheckRitenuta).Value = My.Resources.check
                            CType(gRow.Cells(Me.IndexColCheckRitenuta).Value, Bitmap).Tag = "1"
                        End If
                    End If
                    ' -1 is the fallback here, unlike the 0 used elsewhere, so a missing flag
                    ' stays distinct from a flag set to 0.
                    gRow.Cells(Me.IndexColFlgMovMagazzino).Value = TryParse(dr("FlgMovMagazzino"), -1)
                    ' The hidden columns from here on are addressed through the form's Index
                    ' fields instead of i. Each field has to match the position at which
                    ' InitGrigliaProdotti adds that column.
                    gRow.Cells(Me.IndexColTipoRow).Value = IdTipologiaRow
                    gRow.Cells(Me.IndexColDDT).Value = IdDDT
                    gRow.Cells(Me.IndexStOrdineCollegato).Value = TryParse(dr("IdStatoOrdine"), 0)
                    gRow.Cells(Me.IndexOrdineOriginarioFAcconto).Value = TryParse(dr("IdFatturaDacconto"), 0)
                    gRow.Cells(Me.IndexSiglaMisura).Value = TryParse(dr("SiglaMisura"), "")
                    gRow.Cells(Me.IndexRiferimento).Value = TryParse(dr("riferimento"), "")
                    gRow.Cells(Me.IndexTipologiaProdotto).Value = TryParse(dr("tipologia"), "")
                    gRow.Cells(Me.IndexIdIva).Value = TryParse(dr("IdIva"), 0)
                    dgrProdotti.Rows.Add(gRow)
                End If
            Next
            ' The second result set is read only when the lines set was not empty. Its first cell,
            ' when greater than 0, selects the causal in CboCausale and makes the causal combo and
            ' its label visible.
            If ds.Tables(1).Rows.Count > 0 Then
                Dim Val As Integer = TryParse(ds.Tables(1).Rows(0)(0), 0)
                If Val > 0 Then
                    SetDropDownValuePair(CboCausale, Val)
                    Me.lbl_desmovmaga.Visible = True
                    Me.CboCausale.Visible = True
                End If
            End If
        End If
        ' For every sub-type except advance, DisabilitaInsertProdotti and
        ' DisabilitaInsertDocumenti are called with True after loading, even when no lines were
        ' found.
        If Me.IdSottoTipoFattura <> IdSottotipo.Acconto Then
            DisabilitaInsertProdotti(True)
            DisabilitaInsertDocumenti(True)
        End If
        ' Rows.Add can leave a row selected, so the selection is cleared after the rows are added.
        Me.dgrProdotti.ClearSelection()
    End Sub
    ''' <summary>
    ''' The Add order here sets each column's index. Cells 0 to 12 are then written by literal
    ''' number in LoadDettagliFattura, and the later hidden columns through the form's Index fields,
    ''' so inserting or moving a column shifts every later index.
    ''' </summary>
    Private Sub InitGrigliaProdotti()
        Me.dgrProdotti.Rows.Clear()
        Me.dgrProdotti.Columns.Clear()
        Dim styleCentered As New DataGridViewCellStyle
        ' Despite its name, this single style aligns right and is shared by all the numeric
        ' columns.
        styleCentered.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim dgTxt As New DataGridViewTextBoxColumn
        Dim dgImg As DataGridViewImageColumn

        'prima colonna id della riga. Utilizzata in salverinformazioni e in caricadocumento
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdProdOrdine"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        'seconda colonna id del prodotto. Utilizzata in salverinformazioni e in caricadocumento
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "idProdotto"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "lotto"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "scadenza"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.cancella
        dgImg.Description = "Elimina"
        Me.dgrProdotti.Columns.Add(dgImg)
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.edit
        dgImg.Description = "Modifica"
        Me.dgrProdotti.Columns.Add(dgImg)
        dgTxt = New DataGridViewTextBoxColumn
        ' For advance invoices the name column shows documents and is widened to 430, taking up
        ' the space left by the hidden quantity, price and discount columns.
        If Me.IdSottoTipoFattura = IdSottotipo.Acconto Then
            dgTxt.HeaderText = "Documento"
            dgTxt.Width = 430
        Else
            dgTxt.HeaderText = "Prodotto"
            dgTxt.Width = 230
        End If
        Me.dgrProdotti.Columns.Add(dgTxt)

        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Q.ta"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Visible = Not Me.IdSottoTipoFattura = IdSottotipo.Acconto
        dgTxt.Width = 50
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Prezzo"
        dgTxt.Visible = Not Me.IdSottoTipoFattura = IdSottotipo.Acconto
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 90
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Sconto %"
        dgTxt.Visible = Not Me.IdSottoTipoFattura = IdSottotipo.Acconto
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 70
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Iva"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 70
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Imponibile"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 120
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Totale"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 120
        Me.dgrProdotti.Columns.Add(dgTxt)
        ' The withholding column starts hidden with the uncheck image and Tag "0".
        ' LoadDettagliFattura replaces its cell images only while the withholding box is checked.
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.uncheck
        dgImg.Description = "Ritenuta"
        dgImg.HeaderText = "R.d'A."
        dgImg.Visible = False
        dgImg.Tag = "0"
        dgImg.Width = 40
        Me.dgrProdotti.Columns.Add(dgImg)

        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "FlgMovMagazzino"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdDocTrasporto"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdTipoRiga"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdStatoOrdineCollegato"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdOrdineOriginario"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdProdOrdineAttuale"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "SiglaMisura"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)

        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Riferimento"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)

        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdTipoProdotto"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)

        ' A column's Index, which cell access uses, and its DisplayIndex are separate. This column
        ' keeps the next index after IdTipoProdotto while DisplayIndex 0 is requested for its
        ' place on screen.
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.scarico
        dgImg.DisplayIndex = 0
        dgImg.Description = "Sposta"
        Me.dgrProdotti.Columns.Add(dgImg)
        ' IdIva is the last column added. Its position is reached only through IndexIdIva in
        ' LoadDettagliFattura.
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdIva"
        dgTxt.Visible = False
        Me.dgrProdotti.Columns.Add(dgTxt)
    End Sub
    ''' <summary>
    ''' The payment grid is rebuilt from scratch with the same pattern: a hidden payment id, two
    ''' action image columns, visible data columns and a hidden payment type id.
    ''' </summary>
    Private Sub InitGrigliaPagamenti()
        Me.dgrPagamenti.Rows.Clear()
        Me.dgrPagamenti.Columns.Clear()
        Dim styleCentered As New DataGridViewCellStyle
        styleCentered.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim dgTxt As New DataGridViewTextBoxColumn
        Dim dgImg As DataGridViewImageColumn


        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "idPagamento"
        dgTxt.Visible = False
        Me.dgrPagamenti.Columns.Add(dgTxt)
        'seconda  colonna bottone di delete
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.cancella
        dgImg.Description = "Elimina"
        Me.dgrPagamenti.Columns.Add(dgImg)
        'terza colonna bottone Edit
        dgImg = New DataGridViewImageColumn
        dgImg.Width = 20
        dgImg.Image = My.Resources.edit
        dgImg.Description = "Modifica"
        Me.dgrPagamenti.Columns.Add(dgImg)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Scadenza"
        Me.dgrPagamenti.Columns.Add(dgTxt)
        ' The width is set after Add, but it still applies because dgTxt refers to the same column
        ' object the grid now holds.
        dgTxt.Width = 100
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Importo"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Width = 100
        Me.dgrPagamenti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Modalità"
        dgTxt.Width = 240
        Me.dgrPagamenti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Note"
        dgTxt.Width = 160
        Me.dgrPagamenti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "Saldato"
        dgTxt.DefaultCellStyle = styleCentered
        ' The Saldato column is hidden when the form shows a customer order and visible for every
        ' other document type.
        dgTxt.Visible = Not Me.tipologia = EnumTipologieDocumenti.ORDINECLIENTE
        dgTxt.Width = 60
        Me.dgrPagamenti.Columns.Add(dgTxt)
        dgTxt = New DataGridViewTextBoxColumn
        dgTxt.HeaderText = "IdTipoPagamento"
        dgTxt.DefaultCellStyle = styleCentered
        dgTxt.Visible = False
        Me.dgrPagamenti.Columns.Add(dgTxt)
    End Sub

End Class
