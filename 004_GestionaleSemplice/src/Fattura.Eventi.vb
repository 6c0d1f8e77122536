' Event handlers for an invoice editing form. They cover the product line grid (edit, delete, move
' down, withholding toggle), the line amounts computed forward from price or backward from gross,
' and the numbering, expense, contribution and payment sections. Deleting a saved product,
' document or payment row records its id in ListaDelProdotti, ListaDelDDT or ListaDelPagamenti.
' TotaleSaldato is a running sum of settled payment amounts that every add, edit and delete of a
' payment row keeps in step. Most handlers end by calling RefreshTotali, RefreshSaldipagamento or
' a Load routine, so the displayed totals and lists follow each change.
Imports DevComponents.DotNetBar
Imports System.ComponentModel
Imports System.Math
Imports System.Data.Entity
Imports GestionaleSempliceDataModels
Imports WinHtmlEditor
Imports SupportUtility

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto


#Region "Dettaglio prodotti"

    ''' <summary>
    ''' Computes the line net as price × (1 − discount/100) × quantity, with an unreadable field
    ''' counting as 0, and shows it with 4 decimals. It then computes the gross from the rate of the
    ''' selected VAT. For example, price 10, discount 20 and quantity 3 give 24.0000, and a rate of
    ''' 22 gives a gross of 29.28.
    ''' </summary>
    Private Sub CalcolaImponibileDettaglio()

        ' An empty price clears only the net. The gross field keeps whatever it held.
        If txtPrezzo.Text.Trim = "" Then
            txt_Imponibile.Text = ""
            Exit Sub
        End If

        Dim imponibile As Decimal = Utility.tryparseDecimal(txt_Imponibile.Text, 0)
        imponibile = Utility.tryparseDecimal(txtPrezzo.Text, 0) * (1 - Utility.tryparseDecimal(txtSconto.Text, 0) / 100) * Utility.tryparseDecimal(txtQta.Text, 0)
        txt_Imponibile.Text = Utility.EuroOut(imponibile, 4)

        'calcolo il lordo a partire dall'iva del prodotto
        Dim IdIva As Integer = Utility.TryParse(CboIva.SelectedValue, -1)
        Dim codice_iva As Decimal = 0
        ' SelectedValue that cannot be read gives -1, so no VAT is looked up and the rate stays 0.
        If IdIva > -1 Then
            Dim ivaProdotto As Iva = New RepoIva().getIvaById(IdIva)
            codice_iva = ivaProdotto.tasso
        End If

        ' With a zero rate, or with no VAT selected, the gross is the net text reformatted to 2
        ' decimals.
        If codice_iva > 0 Then
            txtLordo.Text = Utility.EuroOut(imponibile * (100 + codice_iva) / 100, "2")
        Else
            txtLordo.Text = Utility.EuroOut(txt_Imponibile.Text, "2")
        End If

    End Sub

    ''' <summary>
    ''' Header clicks have RowIndex -1 and are ignored. A row opens for editing only while the edit
    ''' column (5) is visible.
    ''' </summary>
    Private Sub dgrProdotti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrProdotti.CellDoubleClick

        Try
            If e.RowIndex = -1 Then Exit Sub

            'Modifica
            If dgrProdotti.Columns(5).Visible Then
                fillProdotti(e.RowIndex)
            End If

        Catch ex As Exception

            Utility.mostraErrore(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Adds a key/value item to CboDocCliente unless an item with the same key is already there.
    ''' Every existing item must be a KeyValuePairString, or the DirectCast throws.
    ''' </summary>
    Private Sub AggiungiDocClienteCancellato(key As String, value As String)

        Dim esiste As Boolean = False
        'controllo non esista già
        For i = 0 To CboDocCliente.Items.Count - 1
            If DirectCast(CboDocCliente.Items(i), PrivateModels.KeyValuePairString).Key = key Then
                esiste = True
                Exit For
            End If
        Next
        If Not esiste Then CboDocCliente.Items.Add(New PrivateModels.KeyValuePairString With {.Key = key, .Value = value})

    End Sub

    ''' <summary>
    ''' Acts by clicked column: 4 deletes the row, 5 edits it, IndexSpostaRiga moves the selected
    ''' row down, and IndexColCheckRitenuta toggles withholding. Errors are shown through
    ''' mostraErrore.
    ''' </summary>
    Private Sub dgrProdotti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrProdotti.CellClick

        Try
            If e.RowIndex = -1 Then Exit Sub

            'Elimina
            If e.ColumnIndex = 4 Then

                'se non è cancellabile (a cell with no bitmap is deletable)
                If dgrProdotti.Rows(e.RowIndex).Cells(4).Value IsNot Nothing AndAlso DirectCast(dgrProdotti.Rows(e.RowIndex).Cells(4).Value, Bitmap).Flags = 2 Then
                    ' A bitmap whose Flags equal 2 marks the row as not deletable, so the click
                    ' does nothing.
                    Exit Sub
                Else

                    If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                        Exit Sub
                    End If

                    ' The ids are read before the row is removed, because they come from its
                    ' cells.
                    Dim idProdotto As Integer = Utility.TryParse(dgrProdotti.Rows(e.RowIndex).Cells(0).Value, 0)
                    Dim tipoRow As Integer = Utility.TryParse(dgrProdotti.Rows(e.RowIndex).Cells(IndexColTipoRow).Value, 0)
                    Dim idDocCliente As Integer = dgrProdotti.Rows(e.RowIndex).Cells(IndexColDDT).Value
                    Dim idDDT As Integer = Utility.TryParse(dgrProdotti.Rows(e.RowIndex).Cells(IndexColDDT).Value, 0)

                    ' Types 1, 4 and 5 are removed one row at a time. Any other type is handed to
                    ' EliminaProdottiDDT with the value from the IndexColDDT cell.
                    Select Case tipoRow
                        Case 1, 5, 4 'prodotto, prodotto "lordo decreto"

                            ' A positive document id in the row sets that customer document to the
                            ' partial state.
                            If Utility.TryParse(idDocCliente, 0) > 0 Then
                                ImpostoAParzialeloStatoDocumentoCliente(idDocCliente)
                            End If
                            ' Only saved rows (positive id) are recorded in ListaDelProdotti. A
                            ' new row with id 0 simply leaves the grid.
                            If idProdotto > 0 Then ListaDelProdotti.Add(idProdotto)
                            dgrProdotti.Rows.RemoveAt(e.RowIndex)

                            ' The removed row may have been the only one that moves stock, so the
                            ' visibility of the causale is computed again.
                            ControlloSeVisualizzareCausaleScarico()
                            DisabilitaInsertDocumenti(True)

                        Case Else

                            ' The DDT id and the product id are recorded together, and only for a
                            ' saved row.
                            If idProdotto > 0 Then
                                ListaDelDDT.Add(idDDT)
                                ListaDelProdotti.Add(idProdotto)
                            End If

                            'ridefinisce il key per il doccliente cancellato, si sa le cose non cancellabili non esistono xkè i 
                            'vari insert non gli inseriscono proprio
                            Dim key As String = dgrProdotti.Rows(e.RowIndex).Cells(IndexColTipoRow).Value & "|" & dgrProdotti.Rows(e.RowIndex).Cells(IndexColDDT).Value
                            ' The key joins row type and document id, for example "2|15", with
                            ' column 6 as the display text. The document is offered again only
                            ' when idOrdine is 0.
                            If idOrdine = 0 Then AggiungiDocClienteCancellato(key, dgrProdotti.Rows(e.RowIndex).Cells(6).Value)

                            ' This runs while the clicked row is still in the grid, because its
                            ' IndexColDDT cell is read here.
                            EliminaProdottiDDT(dgrProdotti.Rows(e.RowIndex).Cells(IndexColDDT).Value)

                    End Select

                    ' Both delete branches end by refreshing the totals and clearing the address.
                    RefreshTotali()
                    ClearIndirizzo()

                End If

            End If

            'Modifica
            If e.ColumnIndex = 5 Then
                fillProdotti(e.RowIndex)
            End If

            'Sposta riga
            If e.ColumnIndex = IndexSpostaRiga Then
                ' SpostaRiga works on the selected row, which may differ from the clicked one.
                SpostaRiga()
            End If

            'check ritenute
            If e.ColumnIndex = IndexColCheckRitenuta Then

                ' The withholding on/off state lives in the Tag of the bitmap in the cell
                ' ("1"/"0"; no bitmap yet counts as "0"). The Tag has to be set again on the new
                ' image after each swap.
                If dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value IsNot Nothing AndAlso DirectCast(dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "1" Then
                    dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value = My.Resources.uncheck
                    DirectCast(dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "0"
                Else
                    dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value = My.Resources.check
                    DirectCast(dgrProdotti.Rows(e.RowIndex).Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "1"
                End If
                RefreshTotali()
            End If

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected row one position down, and the selection follows it. The last row stays
    ''' where it is, and any error is ignored without a message.
    ''' </summary>
    Private Sub SpostaRiga()
        Try
            Dim rowIndex As Byte = dgrProdotti.SelectedRows(0).Index 'righa corrente
            If rowIndex < dgrProdotti.Rows.Count - 1 Then

                Dim row As DataGridViewRow = dgrProdotti.SelectedRows(0)
                ' The row is removed and then inserted at rowIndex + 1 in the shortened grid, so
                ' it lands just after its old neighbour. For example, the row at 2 of 5 is
                ' removed, and inserting at 3 puts it after the row that was at 3.
                dgrProdotti.Rows.Remove(row)
                dgrProdotti.Rows.Insert(rowIndex + 1, row)
                dgrProdotti.Rows(rowIndex + 1).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the stock movement causale only when the document is neither a customer order nor a
    ''' deferred invoice and at least one row has type 1 with its movement flag set to 1.
    ''' </summary>
    Private Sub ControlloSeVisualizzareCausaleScarico()

        Dim visibile As Boolean = False

        'prima di visualizzare controllo che ce ne sia almeno uno (se st_Fattura_Immediata no xkè si svalorizza in fase di update)
        'st_Ddt_SuGiacenza, st_Fattura_DifferitaPerordineSuGiacenza
        If tipologia <> EnumTipologieDocumenti.ORDINECLIENTE AndAlso IdSottoTipoFattura <> IdSottotipo.Differita Then

            For i = 0 To dgrProdotti.Rows.Count - 1
                If Utility.TryParse(dgrProdotti.Rows(i).Cells(IndexColTipoRow).Value, -1) = 1 Then
                    If Utility.TryParse(dgrProdotti.Rows(i).Cells(IndexColFlgMovMagazzino).Value, -1) = 1 Then
                        visibile = True
                        Exit For
                    End If
                End If
            Next

        End If

        ' The label and the combo always share the same visibility.
        Me.lbl_desmovmaga.Visible = visibile
        Me.CboCausale.Visible = visibile

    End Sub

    Private Sub txtQta_TextChanged(sender As Object, e As EventArgs) Handles txtQta.TextChanged
        CalcolaImponibileDettaglio()
    End Sub

    Private Sub txtSconto_TextChanged(sender As Object, e As EventArgs) Handles txtSconto.TextChanged
        CalcolaImponibileDettaglio()
    End Sub

    Private Sub txtPrezzo_TextChanged(sender As Object, e As EventArgs)
        CalcolaImponibileDettaglio()
    End Sub

    ''' <summary>
    ''' Works backward from the gross typed by the user. For the Acconto subtype it derives only the
    ''' net, leaving price and quantity untouched. Otherwise it also derives the unit price.
    ''' </summary>
    Private Sub CalcolaImponibileDettaglio_DaLordo(sender As Object, e As EventArgs)

        Dim IdIva As Integer = Utility.TryParse(CboIva.SelectedValue, -1)

        Dim codice_iva As Decimal = 0
        Dim ivaProdotto As Iva = New RepoIva().getIvaById(IdIva)
        codice_iva = ivaProdotto.tasso

        If IdSottoTipoFattura = IdSottotipo.Acconto Then

            '**** cas speciale Acquisto DEd lordo decreto

            If codice_iva > 0 Then
                ' Net = gross / (1 + rate/100). For example, gross 122 at rate 22 gives 100.0000.
                txt_Imponibile.Text = Utility.EuroOut((Utility.tryparseDecimal(Me.txtLordo.Text, 0)) / (1 + (codice_iva / 100)), 4)
            Else
                ' With a zero rate the gross text is copied unchanged into the net.
                txt_Imponibile.Text = Me.txtLordo.Text
            End If

        Else
            Dim qta As Decimal
            ' An empty gross clears both the net and the price, and nothing else is computed.
            If Utility.TryParse(txtLordo.Text, "") = "" Then
                txt_Imponibile.Text = ""
                txtPrezzo.Text = ""
                Exit Sub
            Else
                ' An empty or unreadable quantity counts as 1, so the whole net, before the
                ' discount, becomes the unit price.
                qta = Utility.tryparseDecimal(txtQta.Text, 1)
            End If

            ' Net = gross / (1 + rate/100); unit price = net / (quantity × (1 − discount/100)).
            ' For example gross 122, rate 22 gives 100; with discount 10 and quantity 4 the unit
            ' price is 27.7778.
            Dim imponibile As Decimal = (Utility.tryparseDecimal(txtLordo.Text, 0)) / (1 + (codice_iva / 100))
            txt_Imponibile.Text = Utility.EuroOut(imponibile, 4)
            Dim divisore As Decimal = qta * (1 - Utility.tryparseDecimal(txtSconto.Text, 0) / 100)
            ' A zero divisor, from quantity 0 or discount 100, is replaced by 1 so the division
            ' cannot fail. The price then equals the whole net.
            If divisore = 0 Then divisore = 1
            txtPrezzo.Text = Utility.EuroOut(imponibile / divisore, 4)
        End If


    End Sub

#End Region

#Region "DataDocumenti"

    ''' <summary>
    ''' Text that matches no product (SelectedIndex 0 or below) offers to open FrmProdotti prefilled
    ''' with that text, then reloads the product list. Validation is never cancelled.
    ''' </summary>
    Private Sub CboProdotto_Validating(sender As Object, e As CancelEventArgs) Handles CboProdotto.Validating

        'si vuole inserire nuovo cliente ??
        If CboProdotto.SelectedIndex <= 0 AndAlso CboProdotto.Text <> "" Then

            If MessageBox.Show("Prodotto non presente, lo si vuole inserire?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.No Then
                Dim f As New FrmProdotti(CboProdotto.Text)
                f.StartPosition = FormStartPosition.CenterScreen
                f.FormBorderStyle = FormBorderStyle.FixedToolWindow
                f.ShowIcon = False
                f.ControlBox = True
                f.ShowDialog()

                LoadProdotti()

            End If

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A change of date or of numbering series regenerates the invoice number.
    ''' </summary>
    Private Sub dtpData_ValueChanged(sender As Object, e As EventArgs) Handles dtpData.ValueChanged
        GeneraNumeroFattura()
    End Sub

    Private Sub cboNumerazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNumerazione.SelectedIndexChanged
        GeneraNumeroFattura()
    End Sub

    ''' <summary>
    ''' Opens numbering management for the current tipologia, reloads the list and reselects the
    ''' series chosen before. loading is True from the reload until the end.
    ''' </summary>
    Private Sub picgestnumerazione_Click(sender As Object, e As EventArgs) Handles picgestnumerazione.Click

        Dim IdSelezionato As Integer = Utility.TryParse(cboNumerazione.SelectedValue, 0)

        Dim f As New FrmNumerazioneDocumenti
        f.IdTipologia = tipologia
        f.ShowDialog()

        loading = True
        LoadNumerazione()

        Utility.SetDropDownValueNumerazioneDocumenti(cboNumerazione, IdSelezionato)

        If IdSelezionato > 0 Then

            ' The earlier choice is no longer among the active series. It is put back at the top
            ' of the active list, which becomes the new DataSource, so the selection survives.
            If Utility.TryParse(cboNumerazione.SelectedValue, 0) = 0 Then

                'se non è inserita la aggiungo anche se inattivo
                Dim repoNum As New RepoNumerazioneDocumenti
                ' Credit notes not numbered separately share the series of tipologia 1. Every
                ' other type uses its own.
                Dim Lista As List(Of PrivateModels.NumerazioneDocumenti) = repoNum.ListaNumerazioneDocumentiAttivi(If(tipologia = EnumTipologieDocumenti.NOTACREDITO AndAlso Not NumeraSeparatamenteNCF, 1, tipologia))
                Lista.Insert(0, repoNum.getNumerazioneDocumento(IdSelezionato))

                cboNumerazione.DataSource = Lista
                repoNum = Nothing

                Utility.SetDropDownValueNumerazioneDocumenti(cboNumerazione, IdSelezionato)

            End If
        End If

        loading = False

    End Sub

    Private Sub AddGruppi_Click(sender As Object, e As EventArgs) Handles AddGruppi.Click

        Dim f As New FrmGruppiFatturazione
        f.ShowDialog()

        ' The group list is reloaded after the dialog, so additions made there appear.
        LoadGruppiFatturazione()

    End Sub

    ''' <summary>
    ''' Selecting a group with a positive id asks for confirmation, then adds that group's content
    ''' through LoadGruppoSelezionato.
    ''' </summary>
    Private Sub CboGruppi_SelectedIndexChanged(sender As Object, e As EventArgs)

        Dim idGruppo As Integer = Utility.TryParse(CboGruppi.SelectedValue, 0)

        If idGruppo > 0 Then

            If MessageBox.Show("Sicuro di voler aggiungere il gruppo selezionato?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.No Then
                LoadGruppoSelezionato(idGruppo)
            End If

        End If

    End Sub

#End Region

#Region "Spese"

    ''' <summary>
    ''' Choosing an expense group fills in its VAT and amount. Clearing the choice (id 0) resets the
    ''' VAT to -1 and empties the amount. Totals are refreshed in both cases.
    ''' </summary>
    Private Sub CboSpese_SelectedIndexChanged(sender As Object, e As EventArgs)

        Dim idRaggruppamento As Integer = Utility.TryParse(CboSpese.SelectedValue, 0)
        If idRaggruppamento > 0 Then
            Dim RaggrupamentoSpese As PrivateModels.Spese = New RepoSpese().getSpese(idRaggruppamento)

            Utility.SetDropDownValuePair(CboIvaSpese, RaggrupamentoSpese.IdIva)
            txt_importoSpese.Text = Utility.EuroOut(RaggrupamentoSpese.Importo, "2")
            RaggrupamentoSpese = Nothing
        Else
            Utility.SetDropDownValuePair(CboIvaSpese, -1)
            txt_importoSpese.Text = ""
        End If

        RefreshTotali()

    End Sub

    Private Sub CboIvaSpese_SelectedIndexChanged(sender As Object, e As EventArgs)
        RefreshTotali()
    End Sub

    Private Sub txt_importoSpese_TextChanged(sender As Object, e As EventArgs) Handles txt_importoSpese.TextChanged
        RefreshTotali()
    End Sub

    ''' <summary>
    ''' Contributions = (total net − expenses) × percentage / 100, and an unreadable percentage
    ''' falls back to 2. VAT on the contributions is added to give their total. For example, net
    ''' 1000, expenses 100 and 4% give 36, and VAT 22 adds 7.92 for 43.92. When the checkbox is off,
    ''' both fields are left empty.
    ''' </summary>
    Private Sub CalcolaImportiContributi()

        Dim tImponibile As Decimal = Utility.tryparseDecimal(txtTotaleImponibile.Text, 0)
        Dim tSpese As Decimal = Utility.tryparseDecimal(txt_importoSpese.Text, 0)

        Dim contributi_val = Utility.tryparseDecimal(txtContributiVal.Text, 2)
        Dim contributi_importo As Decimal = Utility.tryparseDecimal(((tImponibile - tSpese) * contributi_val) / 100, 0)

        Dim IdIva As Integer = Utility.TryParse(CboIvaContributi.SelectedValue, -1)

        Dim CodIvaContributi As Decimal = 0
        ' Here the VAT id must be above 0 for any VAT to be added. Otherwise the contribution VAT
        ' stays 0.
        If IdIva > 0 Then
            Dim ivaContributi As Iva = New RepoIva().getIvaById(IdIva)
            CodIvaContributi = (contributi_importo * ivaContributi.tasso) / 100
            ivaContributi = Nothing
        End If

        If ckbContributiAbilita.Checked Then
            txtContributiImporto.Text = Utility.EuroOut(contributi_importo, "2")
            Txt_ContributiTotale.Text = Utility.EuroOut(contributi_importo + CodIvaContributi, "2")
        Else
            txtContributiImporto.Text = ""
            Txt_ContributiTotale.Text = ""
        End If

    End Sub

    Private Sub ckbContributiAbilita_CheckedChanged(sender As Object, e As EventArgs) Handles ckbContributiAbilita.CheckedChanged
        RefreshTotali()
    End Sub

    ''' <summary>
    ''' Same reload-and-reselect pattern as the numbering dialog, applied to expense groups. An
    ''' expense that is no longer active is inserted back at the top.
    ''' </summary>
    Private Sub AddSpese_Click(sender As Object, e As EventArgs) Handles AddSpese.Click

        Dim IdSelezionato As Integer = Utility.TryParse(CboSpese.SelectedValue, 0)

        Dim f As New FrmSpese
        f.ShowDialog()

        LoadSpese()

        Utility.SetDropDownValueSpese(CboSpese, IdSelezionato)

        If IdSelezionato > 0 Then

            If Utility.TryParse(CboSpese.SelectedValue, 0) = 0 Then

                'se non è inserita la aggiungo anche se inattivo
                Dim repoSpese As New RepoSpese
                Dim Lista As List(Of PrivateModels.Spese) = repoSpese.ListaSpeseAttivi()
                Lista.Insert(0, repoSpese.getSpese(IdSelezionato))

                CboSpese.DataSource = Lista
                repoSpese = Nothing

                Utility.SetDropDownValueSpese(CboSpese, IdSelezionato)

            End If
        End If

    End Sub

#End Region

#Region "Pagamenti"

    ''' <summary>
    ''' Header double clicks are ignored. Any data row loads into the payment fields for editing.
    ''' </summary>
    Private Sub dgrPagamenti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrPagamenti.CellDoubleClick

        Try

            If e.RowIndex = -1 Then Exit Sub

            'Modifica
            fillPagamento(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Column 1 deletes the payment and column 2 edits it. Any error in this handler is ignored
    ''' without a message.
    ''' </summary>
    Private Sub dgrPagamenti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrPagamenti.CellClick

        Try
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 1 Then

                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If

                ' A saved payment (positive id) is recorded in ListaDelPagamenti before its row
                ' leaves the grid.
                Dim idPagamento As Integer = Utility.TryParse(dgrPagamenti.Rows(e.RowIndex).Cells(0).Value, 0)
                If idPagamento > 0 Then
                    ListaDelPagamenti.Add(idPagamento)
                End If

                ' Column 7 holds "Si" for a settled payment. Its column 4 amount is taken off
                ' TotaleSaldato so the running sum keeps matching the settled rows.
                If dgrPagamenti.Rows(e.RowIndex).Cells(7).Value = "Si" Then
                    TotaleSaldato = TotaleSaldato - Utility.tryparseDecimal(dgrPagamenti.Rows(e.RowIndex).Cells(4).Value, 0)
                End If

                dgrPagamenti.Rows.RemoveAt(e.RowIndex)
                ClearPagamento()
                RefreshSaldipagamento()

            End If

            'Modifica
            If e.ColumnIndex = 2 Then
                fillPagamento(e.RowIndex)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the payment fields into a new row, or into the row at RowIndexPagamento when editing.
    ''' Columns 3 to 8 hold date, amount, type text, notes, settled text and type id.
    ''' </summary>
    Private Sub cmdSavePagamento_Click(sender As Object, e As EventArgs) Handles cmdSavePagamento.Click

        Try

            If Not DatiObbligatoriPagamento() Then Exit Sub

            Dim nrPagamento As New DataGridViewRow

            If RowIndexPagamento = -1 Then
                'Nuova riga
                nrPagamento.CreateCells(dgrPagamenti)
            Else
                nrPagamento = dgrPagamenti.Rows(RowIndexPagamento)
            End If

            Dim indiceColonna As Integer = 3
            nrPagamento.Cells(indiceColonna).Value = Utility.DateOutput(dtScadenzaPagamento.Value)

            indiceColonna = indiceColonna + 1

            ' The row's old settled amount is removed before the new one is added, so an edit does
            ' not count twice. For example, editing a settled 100 into a settled 150 gives −100
            ' then +150. A new row has an empty column 7, so nothing is removed.
            If nrPagamento.Cells(7).Value = "Si" Then
                TotaleSaldato = TotaleSaldato - Utility.tryparseDecimal(nrPagamento.Cells(indiceColonna).Value, 0)
            End If

            If chkSaldato.Checked Then
                TotaleSaldato = TotaleSaldato + Utility.tryparseDecimal(txtImportoPagamento.Text, 0)
            End If
            nrPagamento.Cells(indiceColonna).Value = Utility.EuroOut(Utility.tryparseDecimal(txtImportoPagamento.Text, 0), "2")
            indiceColonna = indiceColonna + 1

            nrPagamento.Cells(indiceColonna).Value = cboTipologiaPagamento.Text
            indiceColonna = indiceColonna + 1

            nrPagamento.Cells(indiceColonna).Value = Utility.TryParse(txtNotePagamento.Text, "")
            indiceColonna = indiceColonna + 1

            nrPagamento.Cells(indiceColonna).Value = Utility.ConvertBitToString(Utility.BoolToInt(chkSaldato.Checked, 0))
            indiceColonna = indiceColonna + 1

            nrPagamento.Cells(indiceColonna).Value = cboTipologiaPagamento.SelectedValue

            ' An edited row is already in the grid, so only a new row is added.
            If RowIndexPagamento = -1 Then dgrPagamenti.Rows.Add(nrPagamento)
            ClearPagamento()
            RefreshSaldipagamento()

        Catch ex As Exception

            Utility.mostraErrore(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Switching to the payments tab (index 1) while a balance remains and no amount is typed
    ''' prefills the amount with the total due minus the grid amounts, when that is positive. For
    ''' example, 500 due with 200 entered gives 300.
    ''' </summary>
    Private Sub tabExtras_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabExtras.SelectedIndexChanged

        'Pagamenti
        If tabExtras.SelectedIndex = 1 AndAlso Utility.tryparseDecimal(lblDaSaldare.Text, 0) > 0 AndAlso Utility.tryparseDecimal(txtImportoPagamento.Text, 0) = 0 Then
            Dim totale As Decimal = 0
            For riga = 0 To dgrPagamenti.Rows.Count - 1
                totale = totale + Utility.tryparseDecimal(dgrPagamenti(4, riga).Value, 0)
            Next
            Dim daSaldarev2 As Decimal = Utility.tryparseDecimal(TxtTotaleDovuto.Text, 0) - totale
            If daSaldarev2 > 0 Then
                txtImportoPagamento.Text = Utility.EuroOut(daSaldarev2, "2")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False, and brings up the payments tab with an error, when the payment amounts do not
    ''' add up to the total due.
    ''' </summary>
    Private Function ControllaPagamenti() As Boolean

        ControllaPagamenti = True

        Dim SommaPagamenti As Decimal = 0
        Dim totaleFatturaDaSaldareTemp As Decimal = Utility.tryparseDecimal(TxtTotaleDovuto.Text, 0)

        ' With no payment rows and a non-zero total, one payment for the full amount is created
        ' through cmdSavePagamento_Click. It is marked settled only for the Acconto subtype.
        If dgrPagamenti.Rows.Count = 0 AndAlso totaleFatturaDaSaldareTemp <> 0 Then
            txtImportoPagamento.Text = TxtTotaleDovuto.Text
            chkSaldato.Checked = IdSottoTipoFattura = IdSottotipo.Acconto 'actacquisto buono valore per il magazzino dare valore di saldato 
            cmdSavePagamento_Click(Nothing, Nothing)
        End If

        ' A single payment row is always overwritten with the total due, so one payment can never
        ' differ from it.
        If dgrPagamenti.Rows.Count = 1 Then
            dgrPagamenti.Rows(0).Cells(4).Value = Utility.EuroOut(Utility.tryparseDecimal(TxtTotaleDovuto.Text, 0), "2")
        End If

        For riga = 0 To dgrPagamenti.Rows.Count - 1
            SommaPagamenti = SommaPagamenti + Utility.tryparseDecimal(dgrPagamenti(4, riga).Value, 0)
        Next

        ' Any difference, positive or negative, fails the check.
        If Utility.tryparseDecimal(TxtTotaleDovuto.Text, 0) - SommaPagamenti <> 0 Then
            tabExtras.SelectedIndex = 1
            MessageBox.Show("Attenzione," & vbNewLine & "Il totale dei pagamenti inseriti è diverso dal totale del documento!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ControllaPagamenti = False
            Exit Function
        End If

    End Function

#End Region

#Region "ExtraFields"

    ''' <summary>
    ''' Each add button opens FrmTabelle on its own table, then reloads the matching list so new
    ''' entries can be chosen.
    ''' </summary>
    Private Sub picAddVettore_Click(sender As Object, e As EventArgs) Handles picAddVettore.Click

        Dim f As New FrmTabelle
        f.Tabella = Utility.Tabella.Vettori
        f.ShowDialog()

        LoadVettori()

    End Sub

    Private Sub picAddCausale_Click(sender As Object, e As EventArgs) Handles picAddCausale.Click

        Dim f As New FrmTabelle
        f.Tabella = Utility.Tabella.CasualiTrasporto
        f.ShowDialog()

        LoadCausaliTrasporto()

    End Sub

    Private Sub picAddPorto_Click(sender As Object, e As EventArgs) Handles picAddPorto.Click

        Dim f As New FrmTabelle
        f.Tabella = Utility.Tabella.Porto
        f.ShowDialog()

        LoadPorto()

    End Sub

    Private Sub picAddIncaricato_Click(sender As Object, e As EventArgs) Handles picAddIncaricato.Click

        Dim f As New FrmTabelle
        f.Tabella = Utility.Tabella.IncaricatoTrasporto
        f.ShowDialog()

        LoadIncaricatoTrasporto()

    End Sub

    Private Sub picAddAspBeni_Click(sender As Object, e As EventArgs) Handles picAddAspBeni.Click

        Dim f As New FrmTabelle
        f.Tabella = Utility.Tabella.AspettoBeni
        f.ShowDialog()

        LoadAspettoBeni()

    End Sub

#End Region

#Region "Event Clienti"

    ''' <summary>
    ''' Same flow as products: unmatched customer text offers to open FrmClienti with -1, and the
    ''' customer list is reloaded after the dialog.
    ''' </summary>
    Private Sub cboCliente_Validating(sender As Object, e As CancelEventArgs) Handles cboCliente.Validating

        'si vuole inserire nuovo cliente ??
        If cboCliente.SelectedIndex <= 0 AndAlso cboCliente.Text <> "" Then

            If MessageBox.Show("Cliente non presente, lo si vuole inserire?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.No Then
                Dim f As New FrmClienti(-1)
                f.StartPosition = FormStartPosition.CenterScreen
                f.FormBorderStyle = FormBorderStyle.FixedToolWindow
                f.Width = 599
                f.ShowIcon = False
                f.ControlBox = True
                f.ShowDialog()

                LoadClienti()

            End If

            Exit Sub
        End If

    End Sub
#End Region


End Class
