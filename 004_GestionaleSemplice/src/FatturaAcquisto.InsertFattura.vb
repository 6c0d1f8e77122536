' Saves and edits a purchase document on a form: a header, product rows kept in the dgrProdotti
' grid, and payment rows kept in dgrPagamenti. The user fills an editor panel, and
' cmdSaveIndirizzi_Click writes it into a grid row. fillProdotto loads a row back for editing, and
' ClearIndirizzo resets the panel, with RowIndexIndirizzo telling append (-1) from in-place edit.
' refreshTotali and CalcolaImponibileDettaglio keep the totals in step with the grid and the
' editor. InsertFattura then writes the header, rows, stock movements and payments in one database
' transaction. The Load* methods bind the combo boxes, each as a key/value or name/id pair.
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports SupportUtility
Imports System.Data.Entity
Imports GSBLL

Partial Public Class FatturaAcquisto
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto

    ''' <summary>
    ''' Reads the header values from the controls, then saves everything inside one transaction on a
    ''' single GSDataModel. The header is saved first so its generated idFatturaAcquisto can go on
    ''' each product row and payment. Each product row is then saved on its own so its IdFAProdotto
    ''' exists before a stock movement points at it. Payments and movements are added in bulk and
    ''' saved just before the commit. Any failure resets IdFattura to 0, rolls back and rethrows, so
    ''' callers never see an id for rolled-back data. IbStampa chooses between reloading the details
    ''' and showing a confirmation message.
    ''' </summary>
    Private Sub InsertFattura(ByVal IbStampa As Boolean)
        Try
            Dim DataFattura As Date = Convert.ToDateTime(dtpData.Value)
            Dim IdFornitore As Integer = Utility.TryParse(cboProvenienzaFornitore.SelectedValue, 0)
            ' Fixed expiry date given to every stock movement created below.
            Dim DataScadenza As DateTime = Convert.ToDateTime("01/01/1900")
            Dim NumeroFattura As String = Utility.TryParse(txtNumeroFattura.Text, "")
            Dim Protocollo As Integer = Utility.TryParse(txt_protocollo.Text, 0)
            Dim Note As String = Utility.TryParse(txtNote.Text, "")
            Dim imponibile As Decimal = Utility.tryparseDecimal(txtTotaleImponibile.Text, 0)
            Dim iva As Decimal = Utility.tryparseDecimal(txtTotaleIva.Text, 0)
            Dim totale As Decimal = Utility.tryparseDecimal(txtTotaleFattura.Text, 0)
            ' k is the selected numbering id. A value of 0 means none was selected and is stored
            ' as Nothing in IdNumDoc.
            Dim k As Short = Utility.TryParse(cboNumerazione.SelectedValue, 0)
            Dim ImportoDaSaldare As Decimal = Utility.tryparseDecimal(lblDaSaldare.Text, 0)
            Dim ImportoSaldato As Decimal = Utility.tryparseDecimal(lblSaldato.Text, 0)
            Dim pagamenti As New List(Of Pagamento)
            Using md As New GSDataModel
                Using Transaction As DbContextTransaction = md.Database.BeginTransaction
                    Try
                        Dim fattura As GestionaleSempliceDataModels.FatturaAcquisto
                        ' protocollo joins the protocol number and the numbering text: protocol 15
                        ' with numbering "A" gives "15A". Progressivo keeps the bare number.
                        fattura = New GestionaleSempliceDataModels.FatturaAcquisto With {.numero = NumeroFattura, _
                                                                    .Progressivo = Protocollo, _
                                                                    .data = DataFattura, _
                                                                    .imponibile = imponibile, _
                                                                    .imposte = iva, _
                                                                    .totale = totale, _
                                                                    .Tipologia = Idtipologia, _
                                                                    .idFornitore = IdFornitore, _
                                                                    .protocollo = Protocollo.toString + cboNumerazione.Text, _
                                                                    .IdNumDoc = IIf(k = 0, Nothing, k), _
                                                                    .Note = Note}
                        fattura.ImportoDaSaldare = ImportoDaSaldare
                        fattura.ImportoSaldato = ImportoSaldato
                        ' A related-invoice id of 0 is stored as Nothing rather than 0.
                        fattura.IdFattRelativa = IIf(IdFatturaRelativa = 0, Nothing, IdFatturaRelativa)
                        ' The shipping address is set only for supplier returns. Other document
                        ' types leave it untouched.
                        If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore Then
                            fattura.IdIndirizzoSpedizione = Utility.TryParse(cboIndirizzoDestinazione.SelectedValue, 0)
                        End If
                        md.FatturaAcquisto.Add(fattura)
                        ' This first save is needed so that fattura.idFatturaAcquisto holds the
                        ' generated key, which every later row depends on.
                        md.SaveChanges()
                        IdFattura = fattura.idFatturaAcquisto
                        Dim Movimenti As New List(Of MovimentoMagazzino)
                        Dim Causale As String = ""
                        ' tipomovimento stays -1, and segnomov stays False, when Idtipologia is
                        ' neither 4 nor 5. Those values then go onto every product row and
                        ' movement.
                        Dim tipomovimento As Integer = -1
                        Dim segnomov As Boolean
                        Causale = CboCausale.Text
                        Select Case Idtipologia
                            Case 4
                                segnomov = True
                                tipomovimento = CboCausale.SelectedValue
                            Case 5
                                segnomov = False
                                tipomovimento = CboCausale.SelectedValue
                        End Select
                        ' Grid columns read here: 1 product id, 4 name, 6 quantity, 7 price, 8 VAT
                        ' rate, 11 expense account id, plus the row-type column.
                        For Each riga As DataGridViewRow In dgrProdotti.Rows
                            Dim PrezzoAcquisto As String = CStr(riga.Cells(7).Value)
                            Dim Prezzo As Decimal = Utility.tryparseDecimal(PrezzoAcquisto, 0)
                            Dim aliquotaIva As String = CStr(riga.Cells(8).Value)
                            Dim IvaProdotto As Decimal = Utility.tryparseDecimal(aliquotaIva, 0)
                            Dim quantita As String = CStr(riga.Cells(6).Value)
                            Dim qta As Decimal = Utility.tryparseDecimal(quantita, 0)
                            Dim idProdotto As Long
                            Dim idTipoRiga As Short
                            Dim Nome As String
                            Dim idConto As Short = Utility.TryParse(riga.Cells(11).Value, 0)
                            idProdotto = Utility.TryParse(riga.Cells(1).Value, 0)
                            Nome = Utility.TryParse(riga.Cells(4).Value, "")
                            idTipoRiga = Utility.TryParse(riga.Cells(IndexColTipoRow).Value, 0)
                            ' A blank text cell becomes Nothing, while a non-blank cell that fails
                            ' to parse becomes 0. So the quantity "" gives Nothing, but "abc"
                            ' gives 0.
                            Dim prodottoco As New ProdottoFatturaAcquisto With {.idFatturaAcquisto = IdFattura, _
                                                                                .idProdotto = IIf(idProdotto = 0, Nothing, idProdotto), _
                                                                                .iva = IIf(aliquotaIva = "", Nothing, IvaProdotto), _
                                                                                .qta = IIf(quantita = "", Nothing, qta), _
                                                                                .prezzo = IIf(PrezzoAcquisto = "", Nothing, Prezzo), _
                                                                                .idTipoMovimento = tipomovimento, _
                                                                                .nome = Nome, _
                                                                                .IdTipologiaRow = idTipoRiga, _
                                                                                .IdContoSpese = IIf(idConto = 0, Nothing, idConto)}
                            md.ProdottoFatturaAcquisto.Add(prodottoco)
                            ' Saved per row so prodottoco.IdFAProdotto is filled in before the
                            ' movement below refers to it.
                            md.SaveChanges()
                            ' Only rows of type "1" (catalogue products) can make stock movements.
                            ' Free-text rows are stored as lines only.
                            If idTipoRiga = 1 Then
                                Dim prod As ProdottiLista = (From p As ProdottiLista In (New RepoProdotti).ListaProdottiListe
                                                             Where p.idProdotto = idProdotto).FirstOrDefault()
                                ' A movement is queued only when the product's FlgMovMagazzino is
                                ' 1. It uses the row's parsed quantity and price, the chosen
                                ' causale and the sign picked above.
                                If prod.FlgMovMagazzino = 1 Then
                                    Movimenti.Add(New MovimentoMagazzino With {.IdFAProdotto = prodottoco.IdFAProdotto, _
                                                                               .idProdotto = prod.idProdotto, _
                                                                               .idTipoMovimento = tipomovimento, _
                                                                               .data = DataFattura, _
                                                                               .qta = qta, _
                                                                               .scadenza = DataScadenza, _
                                                                               .causale = Causale, _
                                                                               .segno = segnomov, _
                                                                               .idFornitore = IdFornitore, _
                                                                               .idFatturaAcquisto = IdFattura, _
                                                                               .prezzoAcquisto = Prezzo})

                                End If
                            End If
                        Next
                        ' Payment grid columns: 3 date, 4 amount, 6 note, 7 settled flag, 8
                        ' payment type id.
                        For Each k2 As DataGridViewRow In dgrPagamenti.Rows
                            Dim IdPagamento As Integer = Utility.TryParse(k2.Cells(0).Value, 0)
                            ' An unparseable payment date falls back to 1 January 1900.
                            Dim Data As DateTime = Utility.TryParse(k2.Cells(3).Value, New Date(1900, 1, 1))
                            Dim Importo2 As Decimal = Utility.tryparseDecimal(k2.Cells(4).Value, 0)
                            ' Only the exact text "Si" counts as settled (1). Any other value
                            ' gives 0.
                            Dim Saldatos As Byte = IIf(k2.Cells(7).Value = "Si", 1, 0)
                            Dim idTipoPag As Integer = utility.TryParse(k2.Cells(8).Value, 0)
                            Dim notePag As String = k2.Cells(6).Value

                            Dim Pagam = New Pagamento With {.idFatturaAcquisto = IdFattura, _
                                                            .importo = Importo2, _
                                                            .data = Data, _
                                                            .idTipoPagamento = idTipoPag, _
                                                            .saldato = Saldatos, _
                                                            .note = notePag}
                            pagamenti.Add(Pagam)
                        Next
                        md.Pagamento.AddRange(pagamenti)
                        md.MovimentoMagazzino.AddRange(Movimenti)
                        ' Payments and movements are written in this final save, then the commit
                        ' makes the whole document visible at once.
                        md.SaveChanges()
                        Transaction.Commit()
                    Catch ex As Exception
                        ' Clearing IdFattura before the rollback keeps the form from holding the
                        ' id of a record that will not exist.
                        IdFattura = 0
                        Transaction.Rollback()
                        Throw
                    End Try
                End Using
            End Using
            ' On the print path the details are reloaded from the saved data, and the
            ' pending-deletion lists are emptied. Otherwise the user is told which kind of
            ' document was saved.
            If IbStampa Then
                LoadDettaglioProdotti()
                LoadDettagliPagamenti()
                ListaDelPagamenti.Clear()
                ListaDelProdotti.Clear()
            Else
                If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.FatturaAcquisto Then
                    MessageBox.Show("Fattura registrata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Bolla di reso registrata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Resets the header fields, empties the product grid and the editor panel, then recalculates
    ''' the totals to zero. Exceptions are swallowed, so a failure part-way leaves the form partly
    ''' cleared.
    ''' </summary>
    Private Sub ClearForm()
        Try
            cboProvenienzaFornitore.SelectedIndex = 0
            dtpData.Value = Date.Now
            txtNumeroFattura.Text = ""
            txt_protocollo.Text = ""
            dgrProdotti.Rows.Clear()
            txtNote.Text = ""
            ClearIndirizzo()
            refreshTotali()
        Catch ex As Exception

        End Try
       
    End Sub


    ''' <summary>
    ''' Clears the form and then disposes it, which closes the window.
    ''' </summary>
    Private Sub btnDocumentShow_Click(sender As Object, e As EventArgs) Handles btnDocumentShow.Click
        ClearForm()
        Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the product grid. The order in which columns are added fixes the indexes that the
    ''' rest of the file reads: 0 IdFAProdotto, 1 idProdotto, 2 delete icon, 3 edit icon, 4 name, 5
    ''' account text, 6 quantity, 7 price, 8 VAT, 9 taxable amount, 10 total, 11 account id, 12 row
    ''' type. Adding or moving a column shifts every index used elsewhere.
    ''' </summary>
    Private Sub InitGrigliaProdotti()
        dgrProdotti.Rows.Clear()
        dgrProdotti.Columns.Clear()
        Dim cellStyle As New DataGridViewCellStyle
        cellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim dgc As New DataGridViewTextBoxColumn

        'Add columns


        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "IdFAProdotto"
        dgc.Visible = False
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "idProdotto"
        dgc.Visible = False
        dgrProdotti.Columns.Add(dgc)

        Dim DgcDel As New DataGridViewImageColumn
        DgcDel.Width = 20
        DgcDel.Image = My.Resources.cancella
        DgcDel.Description = "Elimina"
        dgrProdotti.Columns.Add(DgcDel)

        DgcDel = New DataGridViewImageColumn
        DgcDel.Width = 20
        DgcDel.Image = My.Resources.edit
        DgcDel.Description = "Modifica"
        dgrProdotti.Columns.Add(DgcDel)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Prodotto"
        dgc.Width = 200
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Conto spese"
        dgc.Width = 145
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Q.ta"
        dgc.DefaultCellStyle = cellStyle
        dgc.Width = 50
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Prezzo"
        dgc.DefaultCellStyle = cellStyle
        dgc.Width = 70
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Iva"
        dgc.DefaultCellStyle = cellStyle
        dgc.Width = 80
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Imponibile"
        dgc.DefaultCellStyle = cellStyle
        dgc.Width = 100
        dgrProdotti.Columns.Add(dgc)


        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "Totale"
        dgc.DefaultCellStyle = cellStyle
        dgc.Width = 100
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "IdContoSpese"
        dgc.Visible = False
        dgrProdotti.Columns.Add(dgc)

        dgc = New DataGridViewTextBoxColumn()
        dgc.HeaderText = "IdTipoRow"
        dgc.Visible = False
        dgrProdotti.Columns.Add(dgc)


    End Sub
    ''' <summary>
    ''' Copies a grid row into the editor panel and records its index in RowIndexIndirizzo, so the
    ''' next save overwrites this row in place. Row type "1" fills the product combo and VAT. Any
    ''' other type is treated as free text. The product and free-text controls are locked so the
    ''' row's kind cannot change while it is being edited.
    ''' </summary>
    Private Sub fillProdotto(rowindex As Integer)
        Try
            With dgrProdotti.Rows(rowindex)
                If .Cells(IndexColTipoRow).Value = "1" Then
                    CboProdotto.Text = .Cells(4).Value
                    chk_testolibero.Checked = False
                    Utility.SetDropDownValuePair(cboIva, Utility.tryparseDecimal(.Cells(8).Value, 0))
                Else
                    chk_testolibero.Checked = True
                    txt_testoLibero.Text = .Cells(4).Value
                End If
                chk_testolibero.Enabled = False
                CboProdotto.Enabled = False
                btnCercaProdotti.Enabled = False
                txtQta.Text = .Cells(6).Value
                txtPrezzo.Text = .Cells(7).Value
                txt_Imponibile.Text = .Cells(9).Value
                txtLordo.Text = .Cells(10).Value

                Utility.SetDropDownValuePair(CboContoSpese, .Cells(IndexColIdConto).Value)

            End With
            RowIndexIndirizzo = rowindex

            ' The button caption shows edit mode. ClearIndirizzo sets it back to "Aggiungi".
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Sums every grid row: column 9 for the taxable amount, and VAT worked out again from columns
    ''' 9 and 8. A row of 100 at 22 adds 100 taxable and 22 VAT, so the total is 122. The invoice
    ''' total is taxable plus VAT, not the sum of column 10.
    ''' </summary>
    Private Sub refreshTotali()
        Try
            Dim totaleImponibile As Decimal = 0
            Dim totLordo As Decimal = 0
            Dim totaleIva As Decimal = 0
            For Each riga As DataGridViewRow In dgrProdotti.Rows
                totaleImponibile += Utility.tryparseDecimal(riga.Cells(9).Value, 0)
                totLordo += Utility.tryparseDecimal(riga.Cells(10).Value, 0)
                totaleIva += (Utility.tryparseDecimal(riga.Cells(9).Value, 0) * Utility.tryparseDecimal(riga.Cells(8).Value, 0)) / 100
            Next
            txtTotaleImponibile.Text = Utility.EuroOut(totaleImponibile, "2")
            txtTotaleIva.Text = Utility.EuroOut(totaleIva, "2")
            txtTotaleFattura.Text = Utility.EuroOut((totaleImponibile + totaleIva), "2")
            ' Payment balances depend on the new total, so they are refreshed after it is written.
            RefreshSaldipagamento()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the editor panel into the grid. A new row is built when RowIndexIndirizzo is -1.
    ''' Otherwise the existing row object is changed in place, so no Rows.Add is needed.
    ''' </summary>
    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If DatiObbligatoriIndirizzo() = False Then
                Exit Sub
            End If
            Dim MyRow As New DataGridViewRow
            If RowIndexIndirizzo = -1 Then
                MyRow.CreateCells(dgrProdotti)
            Else
                MyRow = dgrProdotti.Rows(RowIndexIndirizzo)
            End If
            ' The column counter walks the layout fixed in InitGrigliaProdotti: it starts at 1,
            ' jumps +3 to the name at 4, then goes one step each through 5 to 11, the account id.
            Dim column As Integer = 1
            ' The product combo is disabled while editing, so an edited row keeps the product id
            ' it already had.
            If CboProdotto.Enabled Then
                MyRow.Cells(column).Value = Utility.TryParse(CboProdotto.SelectedValue, 0)
            End If
            column = column + 3

            If chk_testolibero.Checked Then
                MyRow.Cells(column).Value = Utility.TryParse(txt_testoLibero.Text, "")
                ' Row type "5" marks free text and "1" marks a catalogue product. InsertFattura
                ' and fillProdotto both branch on these values.
                MyRow.Cells(IndexColTipoRow).Value = "5"
            Else
                MyRow.Cells(column).Value = CboProdotto.Text
                MyRow.Cells(IndexColTipoRow).Value = "1"

            End If
            column = column + 1
            If Utility.TryParse(CboContoSpese.SelectedValue, 0) > 0 Then
                MyRow.Cells(column).Value = CboContoSpese.Text
            Else
                MyRow.Cells(column).Value = ""
            End If
            column = column + 1
            MyRow.Cells(column).Value = txtQta.Text
            column = column + 1
            MyRow.Cells(column).Value = txtPrezzo.Text
            Dim iva As Decimal = Utility.tryparseDecimal(cboIva.SelectedValue, -1)
            column = column + 1
            ' -1 is the "no VAT chosen" value set by ClearIndirizzo, and it is stored as an empty
            ' cell.
            If iva > -1 Then
                MyRow.Cells(column).Value = iva
            Else
                MyRow.Cells(column).Value = ""
            End If
            column = column + 1
            MyRow.Cells(column).Value = txt_Imponibile.Text
            column = column + 1
            MyRow.Cells(column).Value = txtLordo.Text
            column = column + 1
            MyRow.Cells(column).Value = Utility.TryParse(CboContoSpese.SelectedValue, 0)
            If RowIndexIndirizzo = -1 Then
                dgrProdotti.Rows.Add(MyRow)
            End If

            ' Resetting the panel also sets RowIndexIndirizzo back to -1, so the next save
            ' appends.
            ClearIndirizzo()
            refreshTotali()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Puts the editor into add mode: it unlocks the controls that fillProdotto locked, clears the
    ''' inputs, selects VAT -1 and account 0, and sets RowIndexIndirizzo to -1.
    ''' </summary>
    Private Sub ClearIndirizzo()
        CboProdotto.Enabled = True
        btnCercaProdotti.Enabled = True
        chk_testolibero.Checked = False
        chk_testolibero.Enabled = True
        txt_testoLibero.Text = ""
        RowIndexIndirizzo = -1
        CboProdotto.Text = ""
        txtQta.Text = ""
        txtPrezzo.Text = ""
        txt_Imponibile.Text = ""
        txtLordo.Text = ""
        Utility.SetDropDownValuePair(cboIva, Decimal.Parse("-1"))
        Utility.SetDropDownValuePair(CboContoSpese, 0)
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Free-text rows skip every check. Product rows need a product (checked only when adding,
    ''' since the combo is disabled when editing), a non-zero quantity, and a VAT rate other than
    ''' -1. The missing items are listed in one message, and the result is False.
    ''' </summary>
    Private Function DatiObbligatoriIndirizzo() As Boolean
        Dim Strmessaggio As String = ""
        If chk_testolibero.Checked = False Then
            If CboProdotto.Enabled AndAlso (CboProdotto.SelectedValue Is Nothing OrElse CboProdotto.SelectedValue = 0) Then
                Strmessaggio &= vbNewLine & " - Prodotto"
            Else
                Utility.TryParse(CboProdotto.SelectedValue, 0)
            End If
            If Utility.tryparseDecimal(txtQta.Text, 0) = 0 Then Strmessaggio &= vbNewLine & " - Quantità"
            If cboIva.SelectedValue Is Nothing OrElse cboIva.SelectedValue = -1 Then
                Strmessaggio &= vbNewLine & " - Iva"
            End If
        End If
        If Strmessaggio.Equals("") = False Then
            MessageBox.Show("Inserire i seguenti dati:" & Strmessaggio, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Purchase invoices get the stock-load causali with the default one preselected. Every other
    ''' type gets the unload list, with no default chosen.
    ''' </summary>
    Public Sub LoadCausali()
        CboCausale.DisplayMember = "Value"
        CboCausale.ValueMember = "Key"
        Dim Repo As New RepoTipoMovimentiMagazzino
        If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.FatturaAcquisto Then
            CboCausale.DataSource = Repo.ListaMovCarico
            Utility.SetDropDownValuePair(CboCausale, Repo.MovCaricoPredefinito)
        Else
            CboCausale.DataSource = Repo.ListaMovScarico
        End If
        Repo = Nothing
    End Sub
    Public Sub LoadContoSpese()
        Dim lc As New LoadCbo
        lc.LoadContoSpese(CboContoSpese)
    End Sub
    ''' <summary>
    ''' Binds the payment types and preselects the default type that the BLL reports.
    ''' </summary>
    Public Sub LoadPagamenti()
        cboTipologiaPagamento.DisplayMember = "Value"
        cboTipologiaPagamento.ValueMember = "Key"
        Dim bll As New GSBLL.Pagamenti.BLLBasTipoPagamento
        cboTipologiaPagamento.DataSource = bll.getListaPerDropDown
        Utility.SetDropDownValuePairs(cboTipologiaPagamento, bll.Predefinito)
        bll = Nothing
    End Sub
    Public Sub LoadFornitori()
        Me.cboProvenienzaFornitore.DisplayMember = "Value"
        Me.cboProvenienzaFornitore.ValueMember = "Key"
        Dim r As New RepoFornitori
        cboProvenienzaFornitore.DataSource = r.ListaFornitori
        r = Nothing
    End Sub
    ''' <summary>
    ''' Products bind by "nome" for display and "idprodotto" for value. DatiObbligatoriIndirizzo and
    ''' the save code read that value.
    ''' </summary>
    Public Sub LoadProdotti()
        Try
            Me.CboProdotto.DisplayMember = "nome"
            Me.CboProdotto.ValueMember = "idprodotto"
            Dim repo As New RepoProdotti
            CboProdotto.DataSource = repo.ListaProdottiListe
            repo = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub LoadIva()
        Try
            Me.cboIva.DisplayMember = "Value"
            Me.cboIva.ValueMember = "Key"
            Dim repo As New RepoIva
            cboIva.DataSource = repo.ListaIva
            repo = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Picking a product fills the price from its purchase cost (4 decimals), sets VAT from its
    ''' purchase VAT when one is set, and the quantity to one, then recalculates. A value of 0 (no
    ''' product) exits at once. Errors are swallowed.
    ''' </summary>
    Private Sub CboProdotto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboProdotto.SelectedIndexChanged
        Try
            Dim IdProdotto As Integer = Utility.TryParse(CboProdotto.SelectedValue, 0)
            If IdProdotto = 0 Then Exit Sub
            Dim pt As New ClsProdotto(IdProdotto)
            txtPrezzo.Text = Utility.EuroOut(pt.costoAcquisto, 4)
            Dim RepoIva As New RepoIva
            If pt.IdIvaAcquisto > 0 Then
                Dim ivaAcq As Iva = RepoIva.getIvaById(pt.IdIvaAcquisto)
                Utility.SetDropDownValuePair(cboIva, ivaAcq.tasso)
                ivaAcq = Nothing
            End If

            ' The comma decimal separator matches the text form the decimal parsing expects here.
            txtQta.Text = "1,00"

            CalcolaImponibileDettaglio()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPrezzo_TextChanged(sender As Object, e As EventArgs)
        CalcolaImponibileDettaglio()
    End Sub
    ''' <summary>
    ''' Taxable amount is price times quantity, shown with 4 decimals. Gross adds VAT only when the
    ''' rate is above 0, so 0 or -1 give gross = net. For example, price 10, quantity 3 and rate 22
    ''' give 30 and 36.60. A blank price clears the taxable amount but leaves the gross as it was.
    ''' </summary>
    Private Sub CalcolaImponibileDettaglio()
        If txtPrezzo.Text.Trim = "" Then
            txt_Imponibile.Text = ""
            Exit Sub
        End If
        Dim imponibile As Decimal = Utility.tryparseDecimal(txtPrezzo.Text, 0) * Utility.tryparseDecimal(txtQta.Text, 0)
        txt_Imponibile.Text = Utility.EuroOut(imponibile, 4)
        Dim aliq As Decimal = Utility.tryparseDecimal(cboIva.SelectedValue, -1)
        If aliq > 0 Then
            txtLordo.Text = Utility.EuroOut((imponibile * (100 + aliq)) / 100, "2")
        Else
            txtLordo.Text = Utility.EuroOut(imponibile, "2")
        End If
    End Sub

End Class
