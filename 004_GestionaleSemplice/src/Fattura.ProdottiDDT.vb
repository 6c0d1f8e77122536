' Adds the rows of a customer document picked in CboDocCliente to the dgrProdotti grid of an
' invoice, and removes such rows again. The combo key has the form "type|id". Adding checks for
' duplicates, writes one linking row and then one row per detail returned by a stored procedure,
' fills header combos, and refreshes totals. Removing collects the ids of saved rows in
' ListaDelProdotti and the advance links in ListaBonificaFattAcconto. The remaining handlers
' switch the amount fields between edit and display format, attach recalculation handlers only
' while a control has focus, and drive customer editing, e-mail sending and the withholding
' option.
Imports MySql.Data.MySqlClient
Imports SupportUtility

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto


    ''' <summary>
    ''' Returns False, with no grid change, when the document is already in the grid or the grid has
    ''' no columns, and True otherwise. The key is split at "|": with key "3|125", part 0 ("3") goes
    ''' to the row type column and part 1 ("125") is the document id used in every comparison and in
    ''' the query.
    ''' </summary>
    Private Function AggiungiProdottidelDDT() As Boolean
        Try
            Dim DrProd As GestionaleSempliceDataModels.PrivateModels.KeyValuePairString = CType(CboDocCliente.SelectedItem, GestionaleSempliceDataModels.PrivateModels.KeyValuePairString)
            Dim SplitIDDDT() As String = DrProd.Key.Split("|")

            ' Any existing row carrying the same document id blocks the insert, whether it is a
            ' linking row or a detail row.
            For Each row As DataGridViewRow In dgrProdotti.Rows
                If SplitIDDDT(1) = row.Cells(IndexColDDT).Value Then
                    MessageBox.Show("Attenzione! Il documento è già presente.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Next

            ' CreateCells needs defined columns, so an empty grid stops here after the duplicate
            ' check.
            If dgrProdotti.Columns.Count = 0 Then Return False

            ' The linking row shows the combo's display text in the name column 6 and blanks
            ' columns 8 to 12, so it carries no amounts into the totals.
            Dim row2 = New DataGridViewRow()
            row2.CreateCells(dgrProdotti)
            row2.Cells(0).Value = "0"
            row2.Cells(1).Value = "0"
            row2.Cells(6).Value = DrProd.Value

            For i As Integer = 8 To 12
                row2.Cells(i).Value = ""
            Next

            row2.Cells(IndexColDDT).Value = SplitIDDDT(1)
            row2.Cells(IndexColTipoRow).Value = SplitIDDDT(0)
            row2.Cells(IndexStOrdineCollegato).Value = 4 'collegato a ddt
            dgrProdotti.Rows.Add(row2)


            Dim ds As New DataSet()
            ' The procedure takes the document id and the current tipologia. Table 0 holds the
            ' detail lines and the optional table 1 holds the header values used further down.
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_DettaglioDocumentoClienteDaInserire", GestionaleSempliceDataModels.CurrentSession.DbConnection)

            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@idOrdine", SplitIDDDT(1))
            da.SelectCommand.Parameters.AddWithValue("@idTipoDoc", tipologia)
            da.Fill(ds)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count <> 0 Then

                For Each rowDetail As DataRow In ds.Tables(0).Rows
                    Dim TipoRow As Integer = TryParse(rowDetail("IdTipologiaRow"), 0)
                    Dim IdOrdineRiga As Integer = TryParse(rowDetail("idOrdine"), 0)

                    '28072017 : SE SI TRATTA DI BONIFICA PER ANTICIPO CONTROLLIAMO CHE NON SIA GIA' PRESENTE 

                    Dim Prezzo As Decimal = tryparseDecimal(rowDetail("prezzo"), 0)
                    Dim sconto As Decimal = tryparseDecimal(rowDetail("sconto"), 0)
                    Dim importo As Decimal
                    Dim iva As Decimal = tryparseDecimal(rowDetail("iva"), 0)
                    Dim qta As Decimal = tryparseDecimal(rowDetail("qta"), 0)

                    ' An advance row is skipped when any grid row, including one added earlier in
                    ' this loop, already has its idOrdine in IndexOrdineOriginarioFAcconto.
                    If TipoRow = TipoRige.ACCONTO Then 'cerchiamo se già presente un ddt collegato
                        Dim footerFocus = False
                        For jj As Integer = 0 To dgrProdotti.Rows.Count - 1
                            If IdOrdineRiga = dgrProdotti.Rows(jj).Cells(IndexOrdineOriginarioFAcconto).Value Then
                                footerFocus = True
                                Exit For
                            End If
                        Next
                        If footerFocus Then
                            ' Jumps to the label at the end of the loop body, so no row is built
                            ' for this detail.
                            GoTo NextElements
                        End If

                    End If

                    ' Column 0 is the saved row id. A value of 0 marks the row as new, so
                    ' EliminaProdottiDDT will not put it in ListaDelProdotti. Column 1 holds the
                    ' product id.
                    Dim row = New DataGridViewRow()
                    row.CreateCells(dgrProdotti)
                    Dim c As Integer = 0
                    row.Cells(c).Value = 0
                    c += 1
                    row.Cells(c).Value = TryParse(rowDetail("idProdotto"), 0)
                    c += 1
                    row.Cells(c).Value = ""
                    c += 1
                    row.Cells(c).Value = ""

                    ' Column 4 gets the transparent bitmap only for deferred invoices or advance
                    ' rows. Otherwise the cell keeps its default.
                    If IdSottoTipoFattura = IdSottotipo.Differita OrElse TipoRow = TipoRige.ACCONTO Then
                        Dim StatusOrdine As Bitmap = New Bitmap(My.Resources.trasparente22)
                        row.Cells(4).Value = StatusOrdine
                    End If
                    c = 6
                    row.Cells(c).Value = TryParse(rowDetail("nome"), "")
                    c += 1
                    row.Cells(c).Value = IIf(rowDetail("qta") Is DBNull.Value, "", qta)
                    c += 1
                    row.Cells(c).Value = IIf(rowDetail("prezzo") Is DBNull.Value, "", EuroOut(Prezzo, 4))
                    ' Null source fields show as blank cells, but the numeric variables fall back
                    ' to 0 for the calculations below.
                    row.Cells(9).Value = IIf(rowDetail("sconto") Is DBNull.Value, "", EuroOut(sconto, "2"))

                    '26/06/2017 se esiste lo imposto...altrimenti procedo normalmente..
                    If rowDetail("Imponibile") Is DBNull.Value Then
                        ' When no stored Imponibile exists, the taxable amount is price × qty less
                        ' the discount percentage. For example, price 10, qty 3 and discount 20
                        ' give 30 × 0.8 = 24. A null price leaves the cell blank even though
                        ' importo is computed as 0.
                        If sconto > 0 Then
                            importo = CDec(Prezzo * qta * (1 - (sconto / 100)))
                            row.Cells(11).Value = IIf(rowDetail("prezzo") Is DBNull.Value, "", EuroOut(importo, 4))
                        Else
                            importo = CDec(Prezzo * qta)
                            row.Cells(11).Value = IIf(rowDetail("prezzo") Is DBNull.Value, "", EuroOut(importo, 4))
                        End If
                    Else
                        importo = tryparseDecimal(rowDetail("Imponibile"), 0)
                        row.Cells(11).Value = EuroOut(importo, 4)
                    End If

                    row.Cells(10).Value = IIf(rowDetail("iva") Is DBNull.Value, "", iva)

                    ' The gross amount is importo × (100 + VAT) / 100, with VAT read back from
                    ' cell 10 (a blank cell counts as 0). For example, 24 at 22 gives 29.28. A
                    ' stored Lordo value takes precedence.
                    If rowDetail("Lordo") Is DBNull.Value Then
                        row.Cells(12).Value = IIf(rowDetail("prezzo") Is DBNull.Value, "", EuroOut(CDec((CDec(importo * (100 + tryparseDecimal(row.Cells(10).Value, 0)))) / 100), "2"))
                    Else
                        row.Cells(12).Value = IIf(rowDetail("Lordo") Is DBNull.Value, "", EuroOut(tryparseDecimal(rowDetail("Lordo"), 0), "2"))
                    End If

                    row.Cells(IndexColFlgMovMagazzino).Value = TryParse(rowDetail("FlgMovMagazzino"), 0)
                    row.Cells(IndexColTipoRow).Value = TipoRow
                    row.Cells(IndexColDDT).Value = SplitIDDDT(1)
                    ' Stores this detail's idOrdine. The advance check above and
                    ' EliminaProdottiDDT both read it.
                    row.Cells(IndexOrdineOriginarioFAcconto).Value = IdOrdineRiga 'ID DDT DI BONIFICA..
                    row.Cells(IndexProdOrdineAttuale).Value = TryParse(rowDetail("IdProdOrdine"), 0) 'NEW 23/01/2017
                    row.Cells(IndexSiglaMisura).Value = TryParse(rowDetail("Siglamisura"), "")
                    row.Cells(IndexRiferimento).Value = TryParse(rowDetail("Riferimento"), "")
                    row.Cells(IndexIdIva).Value = TryParse(rowDetail("IdIva"), 0)
                    dgrProdotti.Rows.Add(row)
NextElements:
                Next

                ' Only the first row of table 1 is used. The carrier is set only when IBSpedizione
                ' is on. The address handlers are then called directly so that dependent fields
                ' follow the new selections.
                If ds.Tables.Count > 1 Then
                    If ds.Tables(1).Rows.Count > 0 Then
                        If IBSpedizione Then
                            SetDropDownValuePair(cboVettore, TryParse(ds.Tables(1).Rows(0).Item("idVettore"), 0))
                        End If
                        SetDropDownValuePair(cboValuta, TryParse(ds.Tables(1).Rows(0).Item("idValuta"), 0))
                        SetDropDownValuePair(cboIndirizzoFatturazione, TryParse(ds.Tables(1).Rows(0).Item("idIndirizzoFatturazione"), 0))
                        SetDropDownValuePair(cboIndirizzoDestinazione, TryParse(ds.Tables(1).Rows(0).Item("idIndirizzoSpedizione"), 0))
                        cboIndirizzoDestinazione_SelectedIndexChanged(Nothing, Nothing)
                        cboIndirizzoFatturazione_SelectedIndexChanged(Nothing, Nothing)
                    End If
                End If
            End If
            ' Runs even when the procedure returned no details, so the totals always reflect the
            ' added linking row.
            RefreshTotali()
            dgrProdotti.ClearSelection()
            Return True
        Catch ex As Exception
            ' The exception is rethrown, and CboDocCliente_SelectedIndexChanged shows it.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' An IdDDT of 0 removes every row. Otherwise only rows whose document column matches are
    ''' removed. Saved rows (id &gt; 0) are queued in ListaDelProdotti. For an invoice, the original
    ''' order id of each advance row is queued in ListaBonificaFattAcconto. At the end, product
    ''' insertion is passed True.
    ''' </summary>
    Private Sub EliminaProdottiDDT(ByVal IdDDT As Integer)
        Dim idRow As Integer
        Dim ultimaRiga As Integer = dgrProdotti.Rows.Count - 1
        Dim i As Integer = 0
        While i <= ultimaRiga
            If IdDDT = 0 OrElse IdDDT = TryParse(dgrProdotti.Rows(i).Cells(IndexColDDT).Value, 0) Then
                idRow = TryParse(dgrProdotti.Rows(i).Cells(0).Value, 0)
                If idRow > 0 Then ListaDelProdotti.Add(idRow)
                If tipologia = EnumTipologieDocumenti.FATTURA AndAlso TryParse(dgrProdotti.Rows(i).Cells(IndexColTipoRow).Value, -1) = TipoRige.ACCONTO Then
                    ListaBonificaFattAcconto.Add(CLng(TryParse(dgrProdotti.Rows(i).Cells(IndexOrdineOriginarioFAcconto).Value, 0)))
                End If
                dgrProdotti.Rows.RemoveAt(i)
                ultimaRiga = dgrProdotti.Rows.Count - 1
                ' After each removal, setting i to -1 makes the increment restart the scan from
                ' row 0 against the new row count, so shifted indexes are never skipped.
                i = -1
            End If
            i += 1
        End While
        DisabilitaInsertProdotti(True)
    End Sub

    ''' <summary>
    ''' An empty selection or key "0" does nothing. For the advance subtype, the only effect is
    ''' copying the advance payment amount of the document into txtLordo. Otherwise the document's
    ''' rows are added, after asking the user unless idSelOrdine is already set.
    ''' </summary>
    Private Sub CboDocCliente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDocCliente.SelectedIndexChanged
        Try
            Dim IdDocumento As Long = 0

            If CboDocCliente.SelectedItem Is Nothing OrElse CType(CboDocCliente.SelectedItem, GestionaleSempliceDataModels.PrivateModels.KeyValuePairString).Key = "0" Then Exit Sub

            'modifica 03/08/2018
            'gestione pagamenti
            Dim items = CType(CboDocCliente.SelectedItem, GestionaleSempliceDataModels.PrivateModels.KeyValuePairString)
            ' Takes the id part of the "type|id" key, or 0 when it does not parse, and 0 skips all
            ' further work.
            IdDocumento = TryParse(items.Key.Split("|")(1), 0)

            If IdSottoTipoFattura = IdSottotipo.Acconto Then

                Using ctx As New GestionaleSempliceDataModels.GSDataModel

                    ' Takes the first payment of this document flagged FlgAcconto = 1. When none
                    ' exists, txtLordo is left unchanged.
                    Dim item = (From c In ctx.Pagamento Where c.idOrdine = IdDocumento And c.FlgAcconto = 1).FirstOrDefault()
                    If item IsNot Nothing Then
                        txtLordo.Text = EuroOut(item.importo.Value, "2")
                    End If

                End Using
                Exit Sub
            End If


            If IdDocumento > 0 Then
                If idSelOrdine = "" AndAlso MessageBox.Show("Sicuro di voler aggiungere il documento selezionato?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If

                'AGGIUNGIAMO IL DDT E RICALCOLIAMO IL TOTALE
                Dim reaggiungiProvvigione As Boolean = AggiungiProdottidelDDT() 'INSERIMENTO DDT IN FATTURA
                ' idSelOrdine is cleared whatever the result, so the next selection asks for
                ' confirmation again.
                idSelOrdine = ""
                ControlloSeVisualizzareCausaleScarico()

                If reaggiungiProvvigione Then

                    ' Only after a successful insert is product insertion passed False and the
                    ' document removed from the combo, so the same document cannot be chosen
                    ' again.
                    DisabilitaInsertProdotti(False)

                    CboDocCliente.Items.RemoveAt(CboDocCliente.SelectedIndex)

                End If


            End If

        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' TextChanged is attached on Enter and detached on Leave, so price recalculation runs only
    ''' while the user edits the field. All the Enter/Leave pairs below convert with EuroIn for
    ''' editing and EuroOut for display, with 4 decimals for the price and 2 for the other fields.
    ''' They skip an empty field only when free text is checked.
    ''' </summary>
    Private Sub txtPrezzo_Enter(sender As Object, e As EventArgs) Handles txtPrezzo.Enter
        AddHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If txtPrezzo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtPrezzo.Text = EuroIn(txtPrezzo.Text, 4)
    End Sub
    Private Sub txtQta_Leave(sender As Object, e As EventArgs) Handles txtQta.Leave
        If txtQta.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtQta.Text = EuroOut(tryparseDecimal(txtQta.Text, 0), "2")
    End Sub
    Private Sub txtQta_Enter(sender As Object, e As EventArgs) Handles txtQta.Enter
        If txtQta.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtQta.Text = EuroIn(txtQta.Text, "2")
    End Sub

    Private Sub txtSconto_Leave(sender As Object, e As EventArgs) Handles txtSconto.Leave
        If txtSconto.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtSconto.Text = EuroOut(tryparseDecimal(txtSconto.Text, 0), "2")
    End Sub
    Private Sub txtSconto_Enter(sender As Object, e As EventArgs) Handles txtSconto.Enter
        If txtSconto.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtSconto.Text = EuroIn(txtSconto.Text, "2")
    End Sub
    Private Sub txtPrezzo_Leave(sender As Object, e As EventArgs) Handles txtPrezzo.Leave
        RemoveHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If txtPrezzo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtPrezzo.Text = EuroOut(tryparseDecimal(txtPrezzo.Text, 0), 4)
    End Sub
    ''' <summary>
    ''' Same pattern as the price field: CalcolaImponibileDettaglio_DaLordo reacts to typing only
    ''' while txtLordo has focus.
    ''' </summary>
    Private Sub txt_Lordo_Leave(sender As Object, e As EventArgs) Handles txtLordo.Leave
        RemoveHandler txtLordo.TextChanged, AddressOf CalcolaImponibileDettaglio_DaLordo
        If txtLordo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtLordo.Text = EuroOut(tryparseDecimal(txtLordo.Text, 0), "2")
    End Sub
    Private Sub txt_Lordo_Enter(sender As Object, e As EventArgs) Handles txtLordo.Enter
        If txtLordo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then txtLordo.Text = EuroIn(txtLordo.Text, "2")
        AddHandler txtLordo.TextChanged, AddressOf CalcolaImponibileDettaglio_DaLordo
    End Sub

    ''' <summary>
    ''' The VAT combo handler exists only while the combo has focus, so index changes made in code
    ''' do not trigger a recalculation.
    ''' </summary>
    Private Sub CboIva_Leave(sender As Object, e As EventArgs) Handles CboIva.Leave
        RemoveHandler CboIva.SelectedIndexChanged, AddressOf cboIva_SelectedIndexChanged
    End Sub

    Private Sub CboIva_Enter(sender As Object, e As EventArgs) Handles CboIva.Enter
        AddHandler CboIva.SelectedIndexChanged, AddressOf cboIva_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' The advance subtype derives the taxable amount from the gross, and the other subtypes
    ''' compute it from the detail fields. Any error is ignored.
    ''' </summary>
    Private Sub cboIva_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If IdSottoTipoFattura = IdSottotipo.Acconto Then
                CalcolaImponibileDettaglio_DaLordo(Nothing, Nothing)
            Else
                CalcolaImponibileDettaglio()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Public entry point that selects the given product id in CboProdotto.
    ''' </summary>
    Public Sub selectProdottoFromSearc(ByVal id As Integer)
        SetDropDownValueProdottiLista(CboProdotto, id)
    End Sub

    Private Sub btnCercaProdotti_Click(sender As Object, e As EventArgs) Handles btnCercaProdotti.Click
        Dim f As New FrmCercaProdotti(Me)
        f.ShowDialog()
    End Sub


    ''' <summary>
    ''' The customer list is reloaded after the customer form closes, and the previously selected id
    ''' is then set again. Errors are ignored.
    ''' </summary>
    Private Sub picCliente_Click(sender As Object, e As EventArgs) Handles picCliente.Click
        Try
            Dim idCliente As Integer = TryParse(cboCliente.SelectedValue, 0)

            Dim frm As New FrmClienti(idCliente)
            frm.ShowDialog()

            LoadClienti()

            SetDropDownValuePairInt(Me.cboCliente, idCliente)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The date falls back to 1900-01-01 and the number to 0 when they do not parse. The protocol
    ''' is the number followed by the numbering text, so 15 and "/A" give "15/A". The confirmation
    ''' and the refresh of the document list run only when the mail form returns OK.
    ''' </summary>
    Private Sub ConfermaInvioEmail()
        Try

            Dim Cliente As New ClsClienti(TryParse(cboCliente.SelectedValue, 0))

            Dim f As New FrmMailLayout With {.Cliente = Cliente, .tipologia = tipologia, .IdSottoTipoFattura = IdSottoTipoFattura, .dataOrdine = TryParse(dtpData.Value, New DateTime(1900, 1, 1)), .propNumero = TryParse(txtNumeroFattura.Text, 0)}
            f.propProtocollo = f.propNumero.ToString & cboNumerazione.Text

            If f.ShowDialog() <> DialogResult.OK Then Exit Sub

            Cursor = System.Windows.Forms.Cursors.Default

            MessageBox.Show("E-mail inviata correttamente.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            FrmEleDocAttivi.LoadGriglia()

        Catch ex As Exception
            ' The cursor is still reset by Finally before the exception reaches the caller.
            Throw ex
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The free text box is shown or hidden with the checkbox, and it takes the focus.
    ''' </summary>
    Private Sub chk_testolibero_CheckedChanged(sender As Object, e As EventArgs) Handles chk_testolibero.CheckedChanged
        txt_testoLibero.Visible = chk_testolibero.Checked
        txt_testoLibero.Focus()
    End Sub

    ''' <summary>
    ''' The free text box grows to 200 while focused and shrinks back to 22 on leaving, and focus
    ''' then moves to the quantity field.
    ''' </summary>
    Private Sub txt_testoLibero_Leave(sender As Object, e As EventArgs) Handles txt_testoLibero.Leave
        txt_testoLibero.Height = 22
        txtQta.Focus()
    End Sub

    Private Sub txt_testoLibero_Enter(sender As Object, e As EventArgs) Handles txt_testoLibero.Enter
        txt_testoLibero.Height = 200
    End Sub

    ''' <summary>
    ''' Checking shows the panel and the grid column for the withholding. Unchecking also clears its
    ''' amounts and resets the combo to 0 before the totals are recomputed.
    ''' </summary>
    Private Sub chkRitenuta_CheckedChanged(sender As Object, e As EventArgs) Handles chkRitenuta.CheckedChanged
        If chkRitenuta.Checked = True Then
            pnl_totaledovuto.Visible = True
            dgrProdotti.Columns(IndexColCheckRitenuta).Visible = True
        Else
            pnl_totaledovuto.Visible = False
            dgrProdotti.Columns(IndexColCheckRitenuta).Visible = False

            txt_ritenuta.Text = ""
            txtImponibileRitenuta.Text = ""
            SetDropDownValueRitenuteAcconto(Cbo_Ritenuta, 0)
        End If
        RefreshTotali()
    End Sub

    Private Sub Cbo_Ritenuta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Ritenuta.SelectedIndexChanged
        RefreshTotali()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only when attached to an event at runtime.
    ''' </summary>
    Private Sub CboIvaContributi_SelectedIndexChanged(sender As Object, e As EventArgs)
        RefreshTotali()
    End Sub

    ''' <summary>
    ''' Each call creates a new UsrVetro, keeps it in _UsrVetro and adds it to the panel.
    ''' </summary>
    Private Sub LoadComponenteVetro()

        _UsrVetro = New UsrVetro()
        Pnl_Vetreria.Controls.Add(_UsrVetro)
        Pnl_Vetreria.Visible = True

    End Sub

    ''' <summary>
    ''' Any key closes the open drop-down list while typing in the combo.
    ''' </summary>
    Private Sub cboCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles cboCliente.KeyDown
        cboCliente.DroppedDown = False
    End Sub

    Private Sub CboProdotto_KeyDown(sender As Object, e As KeyEventArgs) Handles CboProdotto.KeyDown
        CboProdotto.DroppedDown = False
    End Sub
End Class
