' Handles the line editor of an invoice form: it loads a chosen product or payment row into the
' edit fields, validates and writes those fields back into the product grid, and recomputes every
' total. fillProdotti and fillPagamento set RowIndexIndirizzo or RowIndexPagamento to the row
' being edited and relabel the save button "Modifica". The save handlers then overwrite that row
' in place instead of adding a new one. ClearIndirizzo and ClearPagamento put the index back to
' -1, which means add mode. RefreshTotali rebuilds the totals from the grid and the expense and
' contribution fields, then calls RefreshSaldipagamento so the amount still owed follows the new
' total due.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports GestionaleSemplice.Utility
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.RepoEF
Imports SupportUtility
Imports GestionaleSempliceDataModels.PrivateModels
Imports GSBLL.Pagamenti

Partial Public Class Fattura
    Inherits Office2007Form

    ''' <summary>
    ''' Copies one product-grid row into the edit controls, using the row type as the branch key.
    ''' Cells 6 to 12 hold description, quantity, price, discount, VAT rate, taxable amount and
    ''' gross amount, as written by cmdSaveProdotti_Click.
    ''' </summary>
    Private Sub fillProdotti(rowindex As Integer)
        Try
            ' An unparseable or empty type falls back to 1, so such a row is loaded as an ordinary
            ' product.
            Dim tipo As Integer = TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, 1)
            Select Case tipo
                Case 5 ' Testo libero
                    chk_testolibero.Checked = True
                    txt_testoLibero.Text = dgrProdotti.Rows(rowindex).Cells(6).Value
                    txtQta.Text = dgrProdotti.Rows(rowindex).Cells(7).Value
                    txtPrezzo.Text = dgrProdotti.Rows(rowindex).Cells(8).Value
                    txtSconto.Text = dgrProdotti.Rows(rowindex).Cells(9).Value
                    SetDropDownValuePair(CboIva, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexIdIva).Value, -1))
                    txtLordo.Text = dgrProdotti.Rows(rowindex).Cells(12).Value

                    ' Recomputes the taxable amount from the loaded quantity, price and discount,
                    ' because cell 11 is not copied back for this type.
                    CalcolaImponibileDettaglio()

                    ' Column 4 and the move-row column stay hidden while a row is being
                    ' edited. cmdSaveProdotti_Click shows them again after saving.
                    dgrProdotti.Columns(4).Visible = False
                    dgrProdotti.Columns(IndexSpostaRiga).Visible = False
                Case 1 ' Prodotto
                    ' A product-type row with an empty quantity and a non-empty amount is a
                    ' return linked to a customer document. Those rows are written by the
                    ' document branch of cmdSaveProdotti_Click, which leaves quantity blank.
                    If (dgrProdotti.Rows(rowindex).Cells(7).Value.ToString = "" AndAlso dgrProdotti.Rows(rowindex).Cells(12).Value <> "") Then
                        ' modifica reso
                        lblDesGruppi.Visible = False
                        CboGruppi.Visible = False
                        AddGruppi.Visible = False
                        CboProdotto.Visible = False
                        chk_testolibero.Visible = False
                        btnCercaProdotti.Visible = False
                        txtQta.Visible = False
                        txtPrezzo.Visible = False
                        txtSconto.Visible = False
                        txtLordo.ReadOnly = False
                        txtLordo.BackColor = Color.Yellow
                        ' In this layout the product fields are hidden, and the document label and
                        ' combo are moved to fixed positions.
                        lbl_DocCliente.Location = New Point(8, 50)
                        CboDocCliente.Location = New Point(192, 48)
                        SetDropDownValuePair(CboIva, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexIdIva).Value, -1))
                        txt_Imponibile.Text = dgrProdotti.Rows(rowindex).Cells(11).Value
                        txtLordo.Text = dgrProdotti.Rows(rowindex).Cells(12).Value
                        ' The combo key is "type|DDT", the same format that
                        ' cmdSaveProdotti_Click splits back into the type and DDT cells.
                        SetDropDownValuePairString(CboDocCliente, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""))
                        ' When the stored key matches no listed document, an item is added with
                        ' the row's description as its label and then selected again. Without it
                        ' the save would find key "0" or no selection and could not rebuild the
                        ' type and DDT cells.
                        If CboDocCliente.SelectedValue Is Nothing Then
                            CboDocCliente.Items.Add(New KeyValuePairString With {
                                                                             .Key = TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""),
                                                                             .Value = dgrProdotti.Rows(rowindex).Cells(6).Value
                                                                          })
                            SetDropDownValuePairString(CboDocCliente, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""))
                        End If

                        ' FINE: modifica reso
                    Else

                        ' An ordinary product row. The product combo shows the stored description
                        ' and is locked, so the edit cannot switch to a different product.
                        chk_testolibero.Checked = False
                        CboProdotto.Text = dgrProdotti.Rows(rowindex).Cells(6).Value
                        CboProdotto.Enabled = False
                        btnCercaProdotti.Enabled = False

                        txtQta.Text = dgrProdotti.Rows(rowindex).Cells(7).Value
                        txtPrezzo.Text = dgrProdotti.Rows(rowindex).Cells(8).Value
                        txtSconto.Text = dgrProdotti.Rows(rowindex).Cells(9).Value
                        SetDropDownValuePair(CboIva, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexIdIva).Value, -1))
                        txtLordo.Text = dgrProdotti.Rows(rowindex).Cells(12).Value

                        CalcolaImponibileDettaglio()
                    End If
                    dgrProdotti.Columns(4).Visible = False
                    dgrProdotti.Columns(IndexSpostaRiga).Visible = False
                ' Contribution, discount and advance rows can only be edited on an Acconto
                ' invoice. For any other sub-type the method returns before edit mode is set, so
                ' RowIndexIndirizzo keeps its value and the form is left as it was.
                Case 4, 6, 7 'Contributo,sconto,anticipo fattura
                    If IdSottoTipoFattura = IdSottotipo.Acconto Then
                        SetDropDownValuePair(CboIva, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexIdIva).Value, -1))
                        txt_Imponibile.Text = dgrProdotti.Rows(rowindex).Cells(11).Value
                        txtLordo.Text = dgrProdotti.Rows(rowindex).Cells(12).Value

                        SetDropDownValuePairString(CboDocCliente, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""))

                        If CboDocCliente.SelectedValue Is Nothing Then
                            CboDocCliente.Items.Add(New KeyValuePairString With {
                                                                                .Key = TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""),
                                                                                .Value = dgrProdotti.Rows(rowindex).Cells(6).Value
                                                                            })
                            SetDropDownValuePairString(CboDocCliente, TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColTipoRow).Value, "") + "|" + TryParse(dgrProdotti.Rows(rowindex).Cells(IndexColDDT).Value, ""))
                        End If
                        ' The linked document is locked here because its key is what ties the
                        ' advance row to its source.
                        CboDocCliente.Enabled = False

                        dgrProdotti.Columns(4).Visible = False
                        dgrProdotti.Columns(IndexSpostaRiga).Visible = False
                    Else
                        Exit Sub
                    End If
            End Select

            ' Any type not listed in the Select Case also reaches this point. The form enters edit
            ' mode without its fields being loaded.
            DisabilitaInsertProdotti(True)

            btnCercaProdotti.Enabled = False
            CboProdotto.Enabled = False
            chk_testolibero.Enabled = False

            ' A non-negative RowIndexIndirizzo tells cmdSaveProdotti_Click to overwrite this row
            ' rather than append one.
            RowIndexIndirizzo = rowindex
            cmdSaveProdotti.Text = "Modifica"
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a payment row for editing. Cell 3 is the due date, 4 the amount, 6 the notes, 7 a
    ''' "Si"/other paid flag and 8 the payment type id. Any other value in cell 7 leaves the paid
    ''' box unchecked.
    ''' </summary>
    Private Sub fillPagamento(rowindex As Integer)
        Try
            dtScadenzaPagamento.Value = dgrPagamenti.Rows(rowindex).Cells(3).Value
            txtImportoPagamento.Text = dgrPagamenti.Rows(rowindex).Cells(4).Value
            txtNotePagamento.Text = dgrPagamenti.Rows(rowindex).Cells(6).Value
            chkSaldato.Checked = TryParse(dgrPagamenti.Rows(rowindex).Cells(7).Value, "") = "Si"
            SetDropDownValuePairs(cboTipologiaPagamento, TryParse(dgrPagamenti.Rows(rowindex).Cells(8).Value, 0))
            RowIndexPagamento = rowindex
            cmdSavePagamento.Text = "Modifica"
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every total from scratch on each call. Example: one row with taxable 100 at 22%,
    ''' expenses 10 at 22%, and a 4% contribution with 22% VAT. That gives taxable 110, VAT 24.2,
    ''' contribution (110 − 10) × 4 / 100 = 4 and contribution VAT 0.88. The invoice total is
    ''' 139.08. With that row subject to a 20% withholding, 20 is deducted and 119.08 is due.
    ''' </summary>
    Private Sub RefreshTotali()
        Dim ImponibileTotale As Decimal = 0
        Dim LordoTotale As Decimal = 0
        Dim IvaTotale As Decimal = 0
        Dim ImponibileRitenuta As Decimal = 0
        Dim RitenutaSubTotale As Decimal = 0
        Dim ImportoContributi = tryparseDecimal(txtContributiVal.Text, 0)
        ' Used as a 1/0 multiplier, so the contribution amount becomes zero when the box is
        ' unchecked but is still computed and displayed.
        Dim AbilitaContributi As Decimal = If(ckbContributiAbilita.Checked, 1, 0)
        Try
            'Aggiorna griglia

            For Each row As DataGridViewRow In dgrProdotti.Rows
                ImponibileTotale += tryparseDecimal(row.Cells(IndexColImponibile).Value, 0)

                LordoTotale += tryparseDecimal(row.Cells(12).Value, 0)

                ' questa è la riga dove si sfonda la precisione
                IvaTotale += (tryparseDecimal(row.Cells(IndexColImponibile).Value, 0) * tryparseDecimal(row.Cells(10).Value, 0)) / 100

                If chkRitenuta.Checked = True Then
                    ' The withholding column holds a Bitmap whose Tag "1" marks the row as subject
                    ' to withholding. Only those rows add to the withholding base, and only while
                    ' the invoice-level withholding box is checked.
                    If row.Cells(IndexColCheckRitenuta).Value IsNot Nothing AndAlso CType(row.Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "1" Then
                        ImponibileRitenuta = ImponibileRitenuta + tryparseDecimal(row.Cells(IndexColImponibile).Value, 0)
                    End If
                End If
            Next
            Dim ImponibileSpese As Decimal = tryparseDecimal(txt_importoSpese.Text, 0)
            Dim IvaSpese As Integer = TryParse(CboIvaSpese.SelectedValue, -1)
            Dim ImportoIvaSpese As Decimal = 0
            ' An expense VAT id of 0 or less (including the -1 fallback) means no VAT is charged
            ' on expenses.
            If (IvaSpese > 0) Then
                Dim iva As Iva = New RepoIva().getIvaById(IvaSpese)
                ImportoIvaSpese = (ImponibileSpese * iva.tasso) / 100
                iva = Nothing
            End If

            ImponibileTotale += ImponibileSpese
            LordoTotale += ImponibileSpese
            LordoTotale += ImportoIvaSpese
            IvaTotale += ImportoIvaSpese

            txtTotaleImponibile.Text = Utility.EuroOut(ImponibileTotale, "2")

            txtTotaleIva.Text = Utility.EuroOut(IvaTotale, "2")


            'calcola imponibile contributo inserito
            Dim ContributiImponibile As Decimal = tryparseDecimal(((tryparseDecimal(txtTotaleImponibile.Text, 0) - ImponibileSpese) * ImportoContributi / 100), 0) * AbilitaContributi 'questo codice permette di calcolare sia se il contributo è spunta o no
            txtContributiImporto.Text = Utility.EuroOut(ContributiImponibile, "2")

            'calcola iva del contributo inserito
            Dim IvaContributi As Integer = TryParse(CboIvaContributi.SelectedValue, -1)
            Dim ImportoIvaContributi As Decimal = 0
            If (IvaContributi > 0) Then
                Dim iva As Iva = New RepoIva().getIvaById(IvaContributi)
                ImportoIvaContributi = (ContributiImponibile * iva.tasso) / 100
                iva = Nothing
            End If
            Txt_ContributiTotale.Text = Utility.EuroOut(ContributiImponibile + ImportoIvaContributi, "2")
            If ContributiSoggettiRitenuta = True AndAlso ckbContributiAbilita.Checked = True And chkRitenuta.Checked = True Then
                ' The contribution is added to the withholding base only when it is enabled,
                ' flagged as subject to withholding, and withholding is on. The rounded text is
                ' parsed back so the base matches the displayed amount.
                ImponibileRitenuta += tryparseDecimal(Utility.EuroOut(ContributiImponibile, "2"), 0)
            End If
            ' The withholding base is shown with 4 decimals, while the other totals are shown with
            ' 2.
            txtImponibileRitenuta.Text = Utility.EuroOut(ImponibileRitenuta, 4)

            ' Cbo_Ritenuta's selected item is read only when there is a positive base, so a zero
            ' base never needs a withholding rate.
            If ImponibileRitenuta > 0 Then
                RitenutaSubTotale = (ImponibileRitenuta * CType(Cbo_Ritenuta.SelectedItem, RitenuteAcconto).Tasso) / 100
            End If
            txt_ritenuta.Text = Utility.EuroOut(RitenutaSubTotale, "2")

            txtTotaleFattura.Text = Utility.EuroOut(ImponibileTotale + IvaTotale + ContributiImponibile + ImportoIvaContributi, "2") ' equivale a LordoTotale
            TxtTotaleDovuto.Text = Utility.EuroOut((ImponibileTotale + IvaTotale + ContributiImponibile + ImportoIvaContributi) - RitenutaSubTotale, "2")

            RefreshSaldipagamento()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Compares the total due with TotaleSaldato and shows what is left to pay. Example: 119.08 due
    ''' and 100 paid leaves 19.08, shown in red. Zero or a negative value is shown in black.
    ''' </summary>
    Private Sub RefreshSaldipagamento()
        Dim Daladare As Decimal = tryparseDecimal(TxtTotaleDovuto.Text, 0) - TotaleSaldato
        lblDaSaldare.Text = Utility.EuroOut(Daladare, "2")
        lblSaldato.Text = Utility.EuroOut(TotaleSaldato, "2")
        If Daladare > 0 Then
            lblDaSaldare.ForeColor = Color.Red
        Else
            lblDaSaldare.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Writes the edit fields into a new grid row, or into the row at RowIndexIndirizzo in edit
    ''' mode. The row is only appended at the end when it is new.
    ''' </summary>
    Private Sub cmdSaveProdotti_Click(sender As Object, e As EventArgs) Handles cmdSaveProdotti.Click
        Try
            If Not DatiObbligatoriIndirizzo() Then Exit Sub
            Dim rowNew = New DataGridViewRow()
            If RowIndexIndirizzo = -1 Then
                rowNew.CreateCells(dgrProdotti)
            Else
                rowNew = dgrProdotti.Rows(RowIndexIndirizzo)
            End If
            ' i walks the cells as they are written: 1, 2 and 3, then a jump of 3 to description
            ' at 6, then 7 and 8. Cells 4 and 5 are not written.
            Dim i = 1
            ' Document branch: a selected customer document with a key other than "0" turns the
            ' row into a linked row with blank codes, quantity, price and discount.
            If Not CboDocCliente.SelectedItem Is Nothing AndAlso CType(CboDocCliente.SelectedItem, KeyValuePairString).Key <> "0" Then
                If CboDocCliente.SelectedItem Is Nothing OrElse CType(CboDocCliente.SelectedItem, KeyValuePairString).Key = "0" Then
                    MessageBox.Show("Non è possibile procedere perchè la fattura è legata ad una Fattura Definitiva ", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                ' The key has the form "type|DDT". Part 0 goes to the type cell and part 1 to the
                ' DDT cell, so fillProdotti can rebuild the same key later.
                Dim str = CType(CboDocCliente.SelectedItem, KeyValuePairString).Key.Split("|")
                rowNew.Cells(i).Value = "" '  Cod.Prod.
                i += 1
                rowNew.Cells(i).Value = "" ' cod.int
                i += 1
                rowNew.Cells(i).Value = "" ' cod.Forn
                i += 3
                rowNew.Cells(i).Value = CType(CboDocCliente.SelectedItem, KeyValuePairString).Value ' descrizione
                i += 1
                rowNew.Cells(i).Value = "" ' qta
                i += 1
                rowNew.Cells(i).Value = "" ' prezzo
                rowNew.Cells(9).Value = "" ' sconto
                rowNew.Cells(11).Value = txt_Imponibile.Text
                Dim _idIva = TryParse(CboIva.SelectedValue, -1)

                ' The VAT rate is looked up so cell 10 holds the percentage that RefreshTotali
                ' multiplies by. With no VAT selected the rate is blank and the id is 0.
                If (_idIva > -1) Then
                    Dim _iva As Iva = New RepoIva().getIvaById(_idIva)
                    rowNew.Cells(10).Value = _iva.tasso ' iva  
                    _iva = Nothing
                    rowNew.Cells(IndexIdIva).Value = _idIva ' iva  
                Else
                    rowNew.Cells(10).Value = ""
                    rowNew.Cells(IndexIdIva).Value = 0
                End If

                rowNew.Cells(12).Value = txtLordo.Text ' importo 
                rowNew.Cells(IndexColDDT).Value = str(1)  ' ddt de prod 
                rowNew.Cells(IndexColTipoRow).Value = str(0) ' Tipo reso  =2
            Else
                ' The product id is written only for non-free-text rows while the combo is
                ' enabled. In edit mode fillProdotti disables the combo, so the existing row keeps
                ' its product id.
                If (Not chk_testolibero.Checked) AndAlso (CboProdotto.Enabled) Then rowNew.Cells(i).Value = TryParse(CboProdotto.SelectedValue, 0) ' id prodotto
                i += 1
                rowNew.Cells(i).Value = "" ' cod.int
                i += 1
                rowNew.Cells(i).Value = "" ' cod.forn
                i += 3
                If chk_testolibero.Checked Then
                    rowNew.Cells(i).Value = TryParse(txt_testoLibero.Text, "")
                    rowNew.Cells(IndexColTipoRow).Value = "5"
                Else
                    rowNew.Cells(i).Value = CboProdotto.Text  ' description
                    rowNew.Cells(IndexColTipoRow).Value = "1"
                End If

                i += 1
                rowNew.Cells(i).Value = txtQta.Text ' qta
                i += 1
                rowNew.Cells(i).Value = txtPrezzo.Text ' prezzo
                rowNew.Cells(9).Value = txtSconto.Text ' sconto
                rowNew.Cells(11).Value = txt_Imponibile.Text ' imponibile
                Dim _idIva As Integer = TryParse(CboIva.SelectedValue, -1)
                If (_idIva > -1) Then
                    Dim _iva As Iva = New RepoIva().getIvaById(_idIva)
                    rowNew.Cells(10).Value = _iva.tasso ' iva
                    _iva = Nothing
                    rowNew.Cells(IndexIdIva).Value = _idIva 'id iva
                Else
                    rowNew.Cells(10).Value = ""
                    rowNew.Cells(IndexIdIva).Value = 0
                End If
                rowNew.Cells(12).Value = txtLordo.Text ' importo 

                ' Stock flag, unit, reference and product type come from the product list only for
                ' new, non-free-text rows. Edited rows keep the values they already have.
                If RowIndexIndirizzo = -1 And chk_testolibero.Checked = False Then
                    Dim _idprodotto = TryParse(CboProdotto.SelectedValue, 0)
                    Dim _prodotto As ProdottiLista = (New RepoProdotti).ListaProdottiListe.Where(Function(p) p.idprodotto = _idprodotto).FirstOrDefault
                    ' controlla se il prodotto è movimemtabile a magazzino
                    rowNew.Cells(IndexColFlgMovMagazzino).Value = _prodotto.FlgMovMagazzino
                    ' The stock-movement cause controls appear only for products that move stock,
                    ' and only on documents that are neither quotes nor customer orders.
                    If (_prodotto.FlgMovMagazzino = 1 AndAlso tipologia <> EnumTipologieDocumenti.PREVENTIVO AndAlso tipologia <> EnumTipologieDocumenti.ORDINECLIENTE) Then  'solo reso/fattura normale
                        lbl_desmovmaga.Visible = True
                        CboCausale.Visible = True
                    End If
                    rowNew.Cells(IndexSiglaMisura).Value = _prodotto.Siglamisura
                    rowNew.Cells(IndexRiferimento).Value = _prodotto.Riferimento
                    rowNew.Cells(IndexTipologiaProdotto).Value = _prodotto.IdTipoProd
                End If
            End If

            If RowIndexIndirizzo = -1 Then dgrProdotti.Rows.Add(rowNew)

            ' Resetting here returns the editor to add mode before the totals are recomputed.
            ClearIndirizzo()

            RefreshTotali()

            If IdSottoTipoFattura <> IdSottotipo.Acconto Then
                DisabilitaInsertDocumenti(False)
                DisabilitaInsertProdotti(True)
            End If

            ' Shows again the columns that fillProdotti hid while the row was being edited.
            dgrProdotti.Columns(4).Visible = True
            dgrProdotti.Columns(IndexSpostaRiga).Visible = True

        Catch ex As Exception
            mostraErrore(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the product editor to add mode. Key "0" on CboDocCliente is the "no document"
    ''' selection that the save handler and the validation both check for.
    ''' </summary>
    Private Sub ClearIndirizzo()
        RowIndexIndirizzo = -1
        CboProdotto.Text = ""
        txtQta.Text = ""
        txtPrezzo.Text = ""
        txtSconto.Text = ""
        txt_Imponibile.Text = ""
        txtLordo.Text = ""
        txt_testoLibero.Text = ""
        SetDropDownValuePair(CboIva, -1)
        SetDropDownValuePairString(CboDocCliente, "0")
        cmdSaveProdotti.Text = "Aggiungi"
    End Sub
    ''' <summary>
    ''' Returns the payment editor to add mode and proposes the unpaid balance. Example: 119.08 due
    ''' and 100 already in column 4 of the payment grid proposes 19.08. A zero or negative balance
    ''' leaves the amount empty.
    ''' </summary>
    Private Sub ClearPagamento()
        RowIndexPagamento = -1
        txtImportoPagamento.Text = ""
        txtNotePagamento.Text = ""
        dtScadenzaPagamento.Value = DateTime.Now
        chkSaldato.Checked = False
        Dim TipoPag As New BLLBasTipoPagamento
        ' The default payment type comes from BLLBasTipoPagamento.Predefinito.
        SetDropDownValuePairs(cboTipologiaPagamento, TipoPag.Predefinito)
        TipoPag = Nothing
        'proponi saldo residuo
        Dim Totale As Decimal = 0
        For i As Integer = 0 To dgrPagamenti.Rows.Count - 1
            Totale = Totale + tryparseDecimal(dgrPagamenti(4, i).Value, 0)
        Next
        Dim Saldo = tryparseDecimal(TxtTotaleDovuto.Text, 0) - Totale
        If Saldo > 0 Then
            txtImportoPagamento.Text = Utility.EuroOut(Saldo, "2")
        End If
        cmdSavePagamento.Text = "Aggiungi"
    End Sub
    ''' <summary>
    ''' Collects every missing field into one message instead of stopping at the first, and returns
    ''' False if any is missing.
    ''' </summary>
    Private Function DatiObbligatoriIndirizzo() As Boolean
        Dim strDatiobbligatori As String = ""
        ' A hidden product combo means fillProdotti set up the linked-document layout, so the
        ' amount is checked instead of product and quantity.
        If CboProdotto.Visible = False Then ' è un reso
            If CboDocCliente.Enabled Then
                ' When the document combo is usable, a grid that already has exactly one row
                ' blocks the save with the one-document message.
                If dgrProdotti.Rows.Count = 1 Then
                    strDatiobbligatori += vbCrLf + " - E' possibile associare un solo documento"
                End If
                If CboDocCliente.SelectedItem Is Nothing OrElse CType(CboDocCliente.SelectedItem, KeyValuePairString).Key = "0" Then
                    strDatiobbligatori += vbCrLf + " - Documento Cliente"
                End If
            End If
            If tryparseDecimal(txt_Imponibile.Text, 0) = 0 Then

                strDatiobbligatori += vbCrLf + " - Importo"

            End If

        Else    'tutti gli altri casi 
            ' Free-text rows need neither a product nor a quantity. A disabled product combo, as
            ' in edit mode, skips the product check.
            If chk_testolibero.Checked = False Then
                If CboProdotto.Enabled Then
                    If CboProdotto.SelectedValue Is Nothing OrElse CboProdotto.SelectedValue = 0 Then
                        strDatiobbligatori += vbCrLf + " - Prodotto"
                    Else
                        Dim _idprodotto = TryParse(CboProdotto.SelectedValue, 0)
                    End If
                End If

                If tryparseDecimal(txtQta.Text, 0) = 0 Then
                    strDatiobbligatori += vbCrLf + " - Quantità"
                End If
            End If
        End If

        ' VAT is required in every layout. -1 is the value ClearIndirizzo selects for "none".
        If CboIva.SelectedValue Is Nothing OrElse CboIva.SelectedValue = -1 Then
            strDatiobbligatori += vbCrLf + " - Iva"
        End If

        If Not strDatiobbligatori.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & strDatiobbligatori, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' When the total due is zero, any payment input passes. Otherwise a payment type and a
    ''' non-zero amount are both required.
    ''' </summary>
    Private Function DatiObbligatoriPagamento() As Boolean
        Dim strDatiobbligatori As String = ""
        If tryparseDecimal(TxtTotaleDovuto.Text, 0) = 0 Then Return True
        Dim _importo = tryparseDecimal(txtImportoPagamento.Text, 0)

        If cboTipologiaPagamento.SelectedValue Is Nothing OrElse cboTipologiaPagamento.SelectedValue = 0 Then
            strDatiobbligatori += vbCrLf + " - Tipologia Pagamento"
        End If

        If _importo = 0 Then
            strDatiobbligatori += vbCrLf + " - Importo"
        End If

        If Not strDatiobbligatori.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & strDatiobbligatori, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Binds the product combo to the product list. DisplayMember and ValueMember are set before
    ''' DataSource so the combo uses them from the start. Errors are rethrown for the caller to
    ''' handle.
    ''' </summary>
    Public Sub LoadProdotti()
        Try
            CboProdotto.DisplayMember = "nome"
            CboProdotto.ValueMember = "idprodotto"
            Dim _repoprodotti As New RepoProdotti
            CboProdotto.DataSource = _repoprodotti.ListaProdottiListe
            _repoprodotti = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills price, discount and a default quantity of one when a product is chosen. A selected
    ''' price list raises the price by its percentage, for example 50 with a 10% list gives 55.
    ''' </summary>
    Private Sub CboProdotto_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' A value of 0 or one that cannot be parsed means no real product is selected, so the
            ' fields are left untouched.
            If TryParse(CboProdotto.SelectedValue, 0) = 0 Then Exit Sub
            Dim prodotto As ProdottiLista = CboProdotto.Items(CboProdotto.SelectedIndex)
            Dim _IDListino = TryParse(cboListino.SelectedValue, 0)
            Dim prezzo As Decimal = tryparseDecimal(prodotto.prezzo, 0)
            If _IDListino > 0 Then
                Dim _RepoListini As New RepoListini
                Dim _listino As New Bas_Listini
                _listino = _RepoListini.getListinoById(_IDListino)
                prezzo = prezzo + ((prezzo * _listino.Percentuale) / 100)
            End If
            ' The price is shown with 4 decimals and the discount with 2. The quantity uses a
            ' comma as the decimal separator.
            txtPrezzo.Text = Utility.EuroOut(prezzo, 4)
            txtSconto.Text = Utility.EuroOut(tryparseDecimal(prodotto.sconto, 0), "2")
            txtQta.Text = "1,00"
            ' Recomputes the line amounts straight away so the taxable field matches the proposed
            ' values.
            CalcolaImponibileDettaglio()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

End Class
