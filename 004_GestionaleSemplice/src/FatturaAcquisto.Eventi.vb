' Drives a purchase-invoice form: editing product detail rows and payment rows in two grids,
' loading a saved invoice, numbering it, and turning it into a supplier return that can be saved
' and printed. Removed rows that already have a database id are queued in ListaDelProdotti and
' ListaDelPagamenti, and TotaleSaldato is adjusted each time a paid payment row is added, changed
' or deleted. The price, gross and VAT controls attach their recalculation handlers on Enter and
' detach them on Leave, so only user edits trigger recomputation, not reformatting or code. The
' progressive number is rebuilt from the date's year and the numbering series, and the stored
' number is reused while the year matches the loaded one. The second constructor only stores the
' invoice id and type; LoadDatiFattura fills the form from the database.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports SupportUtility

Partial Public Class FatturaAcquisto
    Inherits Office2007Form
    Implements ICalledFormSelProdotto

    'indice colonne griglia dettaglio
    Dim IndexColIdConto As Int16 = 11
    ''' <summary>
    ''' Fixed positions of the hidden account id (11) and row type (12) columns in dgrProdotti;
    ''' LoadDettaglioProdotti writes these two cells by these indexes, not by its running cellIndex.
    ''' </summary>
    Dim IndexColTipoRow As Int16 = 12
    Private RowIndexIndirizzo As Integer = -1
    ''' <summary>
    ''' Database ids of product rows deleted from the grid. Only rows with an id above 0, which were
    ''' already saved, are queued, and the list is emptied on every detail reload.
    ''' </summary>
    Dim ListaDelProdotti As New List(Of Integer)
    ''' <summary>
    ''' Same queue for deleted payment rows; unsaved rows have id 0 in cell 0 and are not recorded.
    ''' </summary>
    Dim ListaDelPagamenti As New List(Of Integer)

#Region "righe dettaglio"

    ''' <summary>
    ''' Double-clicking a data row loads it into the edit fields; header clicks arrive with RowIndex
    ''' -1 and are ignored.
    ''' </summary>
    Private Sub dgrProdotti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrProdotti.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillProdotto(e.RowIndex)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub dgrProdotti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrProdotti.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            ' Column 2 is the delete button and column 3 the select button, matching the two cells
            ' LoadDettaglioProdotti leaves empty.
            If e.ColumnIndex = 2 Then 'cancella 
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If
                ' Cell 0 holds IdFAProdotto, which is 0 for rows added in this session, so only
                ' saved rows are queued.
                Dim Idprodotto As Integer = TryParse(dgrProdotti.Rows(e.RowIndex).Cells(0).Value, 0)
                If Idprodotto > 0 Then ListaDelProdotti.Add(Idprodotto)
                dgrProdotti.Rows.RemoveAt(e.RowIndex)
                ' Once the row is gone, the edit area is reset and the totals are refreshed from
                ' the remaining rows.
                ClearIndirizzo()
                refreshTotali()
            End If

            If e.ColumnIndex = 3 Then 'seleziona
                fillProdotto(e.RowIndex)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtQta_TextChanged(sender As Object, e As EventArgs) Handles txtQta.TextChanged
        CalcolaImponibileDettaglio()
    End Sub
    ''' <summary>
    ''' Has no Handles clause: CboIva_Enter attaches it and CboIva_Leave removes it, so VAT changes
    ''' made by binding or code do not recalculate the row.
    ''' </summary>
    Private Sub cboIva_SelectedIndexChanged(sender As Object, e As EventArgs)
        CalcolaImponibileDettaglio()
    End Sub
    ''' <summary>
    ''' Unlike txtLordo_Enter, the handler is attached before the text is rewritten, so converting
    ''' the display value to edit format fires txtPrezzo_TextChanged once. In free-text mode an
    ''' empty price is left empty instead of being turned into a number.
    ''' </summary>
    Private Sub txtPrezzo_Enter(sender As Object, e As EventArgs) Handles txtPrezzo.Enter
        AddHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If txtPrezzo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then
            txtPrezzo.Text = EuroIn(txtPrezzo.Text, 4)
        End If
    End Sub
    ''' <summary>
    ''' Detaching first keeps the display reformatting from triggering a recalculation; unparsable
    ''' text becomes 0 and is shown with 4 decimals.
    ''' </summary>
    Private Sub txtPrezzo_Leave(sender As Object, e As EventArgs) Handles txtPrezzo.Leave
        RemoveHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If txtPrezzo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then
            txtPrezzo.Text = EuroOut(tryparseDecimal(txtPrezzo.Text, 0), 4)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of txtLordo_Enter: the handler is removed before the value is reformatted to 2
    ''' decimals, so rounding does not feed back into net amount and unit price.
    ''' </summary>
    Private Sub txtLordo_Leave(sender As Object, e As EventArgs) Handles txtLordo.Leave
        RemoveHandler txtLordo.TextChanged, AddressOf CalcolaImponibileDettaglio_DaLordo
        If txtLordo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then
            txtLordo.Text = EuroOut(tryparseDecimal(txtLordo.Text, 0), "2")
        End If


    End Sub

    ''' <summary>
    ''' The handler is attached after the text is rewritten, so the EuroIn assignment does not
    ''' recompute net and unit price from the rounded gross amount.
    ''' </summary>
    Private Sub txtLordo_Enter(sender As Object, e As EventArgs) Handles txtLordo.Enter
        If txtLordo.Text.Trim <> "" OrElse chk_testolibero.Checked = False Then
            txtLordo.Text = EuroIn(txtLordo.Text, "2")
        End If
        AddHandler txtLordo.TextChanged, AddressOf CalcolaImponibileDettaglio_DaLordo

    End Sub
    Private Sub CboIva_Leave(sender As Object, e As EventArgs) Handles cboIva.Leave
        RemoveHandler cboIva.SelectedIndexChanged, AddressOf cboIva_SelectedIndexChanged
    End Sub
    Private Sub CboIva_Enter(sender As Object, e As EventArgs) Handles cboIva.Enter
        AddHandler cboIva.SelectedIndexChanged, AddressOf cboIva_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Works backwards from the gross amount: net = gross / (1 + VAT/100), unit price = net /
    ''' quantity. For example, gross 122, VAT 22, quantity 2 gives a net of 100.0000 and a unit
    ''' price of 50.0000. An empty gross clears both fields.
    ''' </summary>
    Private Sub CalcolaImponibileDettaglio_DaLordo(sender As Object, e As EventArgs)
        If TryParse(txtLordo.Text, "") = "" Then
            txt_Imponibile.Text = ""
            txtPrezzo.Text = ""
            Exit Sub
        End If
        ' With no VAT selected, iva is -1, so the divisor becomes 0.99; an unparsable quantity
        ' counts as 1.
        Dim iva As Decimal = tryparseDecimal(cboIva.SelectedValue, -1)
        Dim qta As Decimal = tryparseDecimal(txtQta.Text, 1)
        Dim totale As Decimal = tryparseDecimal(txtLordo.Text, 0)
        Dim totaleSenzaIva As Decimal = totale / (1 + (iva / 100))
        txt_Imponibile.Text = EuroOut(totaleSenzaIva, 4)

        ' A zero quantity leaves the unit price blank instead of dividing by zero.
        If qta = 0 Then
            txtPrezzo.Text = ""
        Else
            txtPrezzo.Text = EuroOut(totaleSenzaIva / qta, 4)
        End If
    End Sub
    ''' <summary>
    ''' An index of 0 or -1 with text typed means the name is not a listed product. The user may
    ''' open FrmProdotti modally with that text, after which the list is reloaded. e.Cancel is never
    ''' set, so focus always moves on.
    ''' </summary>
    Private Sub CboProdotto_Validating(sender As Object, e As CancelEventArgs) Handles CboProdotto.Validating
        If CboProdotto.SelectedIndex <= 0 AndAlso CboProdotto.Text <> "" Then
            If MessageBox.Show("Prodotto non presente, lo si vuole inserire?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                Exit Sub
            End If
            Dim FrmP As Form = New FrmProdotti(CboProdotto.Text)
            FrmP.StartPosition = FormStartPosition.CenterScreen
            FrmP.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            FrmP.ShowIcon = False
            FrmP.ShowDialog()
            LoadProdotti()
        End If
    End Sub

#End Region

#Region "Pagamenti"

    ''' <summary>
    ''' -1 means the payment fields describe a new row; otherwise it is the grid index of the row
    ''' cmdSavePagamento overwrites.
    ''' </summary>
    Private RowIndexPagamento As Integer = -1
    Public FromPagamenti As Boolean = False

    Private Sub dgrPagamenti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrPagamenti.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillPagamento(e.RowIndex)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub dgrPagamenti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrPagamenti.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            ' Column 1 deletes and column 2 selects. Cell 7 holds "Si" for paid payments and cell
            ' 4 their amount.
            If e.ColumnIndex = 1 Then 'cancella 
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If
                Dim IdPagamento As Integer = TryParse(dgrPagamenti.Rows(e.RowIndex).Cells(0).Value, 0)
                If IdPagamento > 0 Then ListaDelPagamenti.Add(IdPagamento)

                ' A paid payment's amount is subtracted before the row is removed, so
                ' TotaleSaldato keeps matching the paid rows still in the grid.
                If dgrPagamenti.Rows(e.RowIndex).Cells(7).Value = "Si" Then
                    TotaleSaldato -= tryparseDecimal(dgrPagamenti.Rows(e.RowIndex).Cells(4).Value, 0)
                End If
                dgrPagamenti.Rows.RemoveAt(e.RowIndex)
                ClearPagamento()
                RefreshSaldipagamento()
            End If

            If e.ColumnIndex = 2 Then 'seleziona
                fillPagamento(e.RowIndex)
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a new row or reuses the one being edited, then fills cells 3 to 8 in order: due date,
    ''' amount, type text, notes, paid flag, type id.
    ''' </summary>
    Private Sub cmdSavePagamento_Click(sender As Object, e As EventArgs) Handles cmdSavePagamento.Click
        Try

            If DatiObbligatoriPagamento() = False Then Exit Sub

            Dim Ris As New DataGridViewRow
            If RowIndexPagamento = -1 Then
                Ris.CreateCells(dgrPagamenti)
            Else
                Ris = dgrPagamenti.Rows(RowIndexPagamento)
            End If

            Dim CellIndex As Int16 = 3
            Ris.Cells(CellIndex).Value = DateOutput(dtScadenzaPagamento.Value)
            CellIndex += 1

            ' Cell 4 still holds the old amount here, so this must run before the amount is
            ' overwritten. For example, editing a paid 100 to a paid 150 gives -100 then +150, a
            ' net +50. A new row has an empty cell 7, so nothing is subtracted.
            If Ris.Cells(7).Value = "Si" Then
                TotaleSaldato -= tryparseDecimal(Ris.Cells(CellIndex).Value, 0)
            End If
            If chkSaldato.Checked = True Then
                TotaleSaldato += tryparseDecimal(txtImportoPagamento.Text, 0)
            End If

            Ris.Cells(CellIndex).Value = EuroOut(tryparseDecimal(txtImportoPagamento.Text, 0))
            CellIndex += 1

            Ris.Cells(CellIndex).Value = cboTipologiaPagamento.Text
            CellIndex += 1

            Ris.Cells(CellIndex).Value = TryParse(txtNotePagamento.Text, "") ' note
            CellIndex += 1


            'Saldato
            Ris.Cells(CellIndex).Value = ConvertBitToString(BoolToInt(chkSaldato.Checked, 0))
            CellIndex += 1

            'id tipologia
            Ris.Cells(CellIndex).Value = cboTipologiaPagamento.SelectedValue


            ' An edited row is changed in place; only a new row is appended.
            If RowIndexPagamento = -1 Then dgrPagamenti.Rows.Add(Ris)

            ClearPagamento()
            RefreshSaldipagamento()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
#End Region


    'Functions
    Public Sub New()
        ' Pressing Esc triggers btnDocumentShow. Numeric fields accept only decimal keystrokes,
        ' and the payment amount switches to euro formatting on Enter and Leave.
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CancelButton = Me.btnDocumentShow
        AddHandler txtPrezzo.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtLordo.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtQta.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtImportoPagamento.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtImportoPagamento.Enter, AddressOf TextBox_EnterEuro
        AddHandler txtImportoPagamento.Leave, AddressOf TextBox_LeaveEuro
    End Sub

    ''' <summary>
    ''' Same setup, plus the invoice id and document type that LoadDatiFattura and the numbering
    ''' code read; nothing is loaded here.
    ''' </summary>
    Public Sub New(ByVal idFattura As Integer, ByVal Tipologia As Integer)
        MyBase.New()
        InitializeComponent()
        Me.CancelButton = Me.btnDocumentShow
        AddHandler txtPrezzo.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtLordo.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtQta.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtImportoPagamento.KeyPress, AddressOf TextBox_KeyPressDecimal
        AddHandler txtImportoPagamento.Enter, AddressOf TextBox_EnterEuro
        AddHandler txtImportoPagamento.Leave, AddressOf TextBox_LeaveEuro
        Me.IdFattura = idFattura
        Me.Idtipologia = Tipologia
    End Sub

    ''' <summary>
    ''' Reads the invoice header, fills and locks the supplier, restores the numbering series,
    ''' dates, texts and totals, then loads the detail rows and payment balances. A missing row
    ''' leaves the form unchanged.
    ''' </summary>
    Public Sub LoadDatiFattura()
        Try

            Dim rowFattura As DataRow = ClsFattureAcquisto.getfattura(Me.IdFattura)

            If rowFattura Is Nothing = False Then
                SetDropDownValuePair(Me.cboProvenienzaFornitore, TryParse(rowFattura.Item("idFornitore"), 0))
                Me.cboProvenienzaFornitore.Enabled = False

                Dim IdNumerazione As Integer = TryParse(rowFattura.Item("IdNumDoc"), 0)
                SetDropDownValueNumerazioneDocumenti(Me.cboNumerazione, IdNumerazione)
                ' A deactivated series is not in the active list, so selecting it fails. It is
                ' inserted at position 0 so the invoice still shows its own series.
                If IdNumerazione > 0 AndAlso TryParse(Me.cboNumerazione.SelectedValue, 0) = 0 Then
                    'se è stato disattivata la setto comunque
                    Dim repo As New RepoNumerazioneDocumenti
                    Dim listaNumerazione = repo.ListaNumerazioneDocumentiAttivi(Idtipologia)

                    listaNumerazione.Insert(0, repo.getNumerazioneDocumento(IdNumerazione))

                    Me.cboNumerazione.DataSource = listaNumerazione
                    repo = Nothing
                    SetDropDownValueNumerazioneDocumenti(Me.cboNumerazione, IdNumerazione)
                End If

                Me.txt_RSRifFattura.Text = TryParse(rowFattura.Item("RifFattura"), "")
                ' A missing date falls back to 1/1/1900.
                Me.dtpData.Value = TryParse(rowFattura.Item("data"), #1/1/1900#)
                Me.txtNumeroFattura.Text = TryParse(rowFattura.Item("Numero"), "")
                Me.txt_protocollo.Text = TryParse(rowFattura.Item("Progressivo"), 0)

                Me.txtNote.Text = TryParse(rowFattura.Item("Note"), "")
                Me.txtTotaleFattura.Text = EuroOut(tryparseDecimal(rowFattura.Item("totale"), 0))
                Me.txtTotaleIva.Text = EuroOut(tryparseDecimal(rowFattura.Item("imposte"), 0))
                Me.txtTotaleImponibile.Text = EuroOut(tryparseDecimal(rowFattura.Item("imponibile"), 0))

                ' For returns, the handlers are called directly: first to bind the supplier's
                ' addresses, then to show the saved destination address text.
                If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore Then
                    cboProvenienzaFornitore_SelectedIndexChanged(Nothing, Nothing)
                    SetDropDownValuePair(Me.cboIndirizzoDestinazione, TryParse(rowFattura.Item("IdIndirizzoSpedizione"), 0))
                    cboIndirizzoDestinazione_SelectedIndexChanged(Nothing, Nothing)
                End If


                ' Remembers the loaded year and number, so GeneraNumeroFattura restores this
                ' number while the date stays in the same year.
                YearFattura = Me.dtpData.Value.Year
                PrgFattura = TryParse(Me.txt_protocollo.Text, 0)

                LoadDettaglioProdotti()
                RefreshSaldipagamento()
            End If

        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills dgrProdotti from the Sel_ProdottiFatturaAcquisto stored procedure. Net = price × qty,
    ''' and the total adds VAT on top. For example, price 10, qty 3 and VAT 22 give 30.0000 and
    ''' 36.6000. NULL columns are shown blank. It does nothing until the grid has columns.
    ''' </summary>
    Private Sub LoadDettaglioProdotti()
        If dgrProdotti.Columns.Count = 0 Then Exit Sub
        dgrProdotti.Rows.Clear()
        Dim dst As New DataSet
        Dim Adpt As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ProdottiFatturaAcquisto", CurrentSession.DbConnection)
        Adpt.SelectCommand.CommandType = CommandType.StoredProcedure
        Adpt.SelectCommand.Parameters.AddWithValue("@idFattura", Me.IdFattura)

        Adpt.Fill(dst)

        ' The accounting reason is read from every row, and the last one wins; with no rows it
        ' stays 0.
        Dim idCausale As Integer = 0
        If dst Is Nothing = False AndAlso dst.Tables.Count > 0 AndAlso dst.Tables(0).Rows.Count <> 0 Then
            For Each row As DataRow In dst.Tables(0).Rows
                Dim prezzo As Decimal = tryparseDecimal(row.Item("Prezzo"), 0)
                Dim qta As Decimal = tryparseDecimal(row.Item("qta"), 0)
                Dim totale As Decimal = prezzo * qta
                Dim iva As Decimal = tryparseDecimal(row.Item("iva"), 0)
                Dim NewRow As New DataGridViewRow()
                NewRow.CreateCells(dgrProdotti)
                Dim cellIndex As Int16 = 0
                'Id
                NewRow.Cells(cellIndex).Value = TryParse(row.Item("IdFAProdotto"), 0)
                cellIndex += 1
                'idProd
                NewRow.Cells(cellIndex).Value = TryParse(row.Item("IdProdotto"), 0)
                ' Skips columns 2 and 3 (delete and select buttons), which keeps the indexes used
                ' in dgrProdotti_CellClick.
                cellIndex += 3
                'Descr
                NewRow.Cells(cellIndex).Value = TryParse(row.Item("NomeProdotto"), "")
                cellIndex += 1
                'Conto
                NewRow.Cells(cellIndex).Value = TryParse(row.Item("DesContoSpese"), "")
                cellIndex += 1
                'Qta
                NewRow.Cells(cellIndex).Value = IIf(row.Item("qta") Is DBNull.Value, "", qta)
                cellIndex += 1

                'Prezzo
                NewRow.Cells(cellIndex).Value = IIf(row.Item("prezzo") Is DBNull.Value, "", EuroOut(prezzo, 4))
                cellIndex += 1

                'Iva
                NewRow.Cells(cellIndex).Value = IIf(row.Item("iva") Is DBNull.Value, "", iva)
                cellIndex += 1

                'Imponibile
                NewRow.Cells(cellIndex).Value = IIf(row.Item("prezzo") Is DBNull.Value, "", EuroOut(totale, 4))
                cellIndex += 1

                'Totale
                If iva > 0 Then
                    NewRow.Cells(cellIndex).Value = EuroOut((totale * (100 + iva)) / 100, 4) 'prezzo + iva
                Else
                    NewRow.Cells(cellIndex).Value = IIf(row.Item("prezzo") Is DBNull.Value, "", EuroOut(totale, 4))
                End If
                cellIndex += 1


                'Id Conto 
                NewRow.Cells(IndexColIdConto).Value = TryParse(row.Item("IdContoSpese"), 0)
                cellIndex += 1

                'id tipologia row
                NewRow.Cells(IndexColTipoRow).Value = TryParse(row.Item("IdTipologiaRow"), 0)
                cellIndex += 1
                'Id Causale contabile
                idCausale = TryParse(row.Item("idtipomovimento"), 0)
                dgrProdotti.Rows.Add(NewRow)


            Next

        End If

        SetDropDownValuePair(Me.CboCausale, idCausale)

        dgrProdotti.ClearSelection()
        ' A fresh load has no pending deletions.
        ListaDelProdotti.Clear()
    End Sub


    ''' <summary>
    ''' When the date's year differs from the remembered one, a new progressive is requested for
    ''' this type, year and series; otherwise the stored number comes back. YearFattura = 0 (new
    ''' document) always asks for a new one.
    ''' </summary>
    Private Sub GeneraNumeroFattura()
        If Me.dtpData.Value.Year <> YearFattura Then
            Dim repo As New RepoFatturaAcquisto
            Me.txt_protocollo.Text = repo.getNewProgressivo(Idtipologia, Me.dtpData.Value.Year, TryParse(Me.cboNumerazione.SelectedValue, 0)).Value
            repo = Nothing
        Else
            Me.txt_protocollo.Text = PrgFattura
        End If
    End Sub

    ''' <summary>
    ''' Turns the displayed invoice into a new supplier return. IdFatturaRelativa keeps the source
    ''' id, IdFattura = 0 makes cmdPrint insert a new record, and YearFattura = 0 forces a fresh
    ''' number.
    ''' </summary>
    Private Sub btnEmettiResoFornitore_Click(sender As Object, e As EventArgs) Handles btnEmettiResoFornitore.Click
        Try
            txt_RSRifFattura.Visible = True
            txt_RSRifFattura.Text = "Riferimento fattura " & Me.txtNumeroFattura.Text & " del " & Me.dtpData.Value.ToString("dd/MM/yyyy")
            txtNote.Text = ""
            YearFattura = 0
            IdFatturaRelativa = Me.IdFattura
            IdFattura = 0
            Me.txtNumeroFattura.TextAlign = HorizontalAlignment.Right
            ' The type must change before LoadNumerazione and GeneraNumeroFattura, so the series
            ' and number come from the return type. Setting dtpData also triggers
            ' GeneraNumeroFattura through ValueChanged.
            Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore
            dtpData.Value = DateTime.Now
            LoadNumerazione()
            GeneraNumeroFattura()


            Me.Text = "Bolla di reso"
            Me.lblDataFattura.Text = "Data reso"
            Me.lblTotaleFattura.Text = "Totale Reso"
            ' The return number is copied from the progressive and limited to integers, because
            ' cmdPrint converts it with Convert.ToInt32.
            AddHandler txtNumeroFattura.KeyPress, AddressOf TextBox_KeyPressInteger
            cmdPrint.Visible = True
            Me.Height = 660
            pnldestinazione.Visible = True
            pnlDati.Location = New Point(pnlDati.Location.X, 150)

            lblNumero.Visible = False
            Me.txtNumeroFattura.Visible = False
            Me.txtNumeroFattura.Text = txt_protocollo.Text
            LoadCausali()
            ' Binds the destination addresses now that Idtipologia is the return type.
            cboProvenienzaFornitore_SelectedIndexChanged(Nothing, Nothing)
            btnEmettiResoFornitore.Visible = False
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the document (insert when IdFattura is 0, update otherwise), refreshes the lists, and
    ''' opens FrmStampa with a file name built from the number, series and document date. Any error,
    ''' including a non-integer number, is shown by mostraErrore.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            'stampa
            If DatiObbligatoriFattura() = False Then Exit Sub
            'inserisce/modifica e mosta oeprazione effetuata
            If IdFattura = 0 Then
                InsertFattura(True)
            Else
                ModificaFattura(True)
            End If
            RefreshListaDocPassivi()
            RefreshProdotti()
            ' Combines the document's day with the current time of day for the file name.
            Dim DataOra As Date = New Date(dtpData.Value.Year, dtpData.Value.Month, dtpData.Value.Day,
                                           Date.Now.Hour, Date.Now.Minute, Date.Now.Second)
            Dim NumFattura As Integer = Convert.ToInt32(txtNumeroFattura.Text)
            ' Backslashes in the series name become dashes before the remaining special characters
            ' are replaced.
            Dim NomeNumerazione As String = Replace(TryParse(Me.cboNumerazione.Text, ""), "\", "-")
            Dim nomeFile As String = "Bolla di reso " & NumFattura & SostituisciCarattereSpeciale(NomeNumerazione) & " del " & DateOutput(DataOra) & ".pdf"
            Dim StampaForm = New FrmStampa With {.valuta = "€", .idOrdine = IdFattura, .tipologia = Idtipologia, .nomeFile = nomeFile}

            StampaForm.ShowDialog()
            StampaForm.Dispose()

        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only return documents use a destination address. The combo is bound to the supplier's
    ''' address list with Key as the value and Value as the display text.
    ''' </summary>
    Private Sub cboProvenienzaFornitore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProvenienzaFornitore.SelectedIndexChanged
        Try
            If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore Then
                cboIndirizzoDestinazione.DisplayMember = "Value"
                cboIndirizzoDestinazione.ValueMember = "Key"
                Dim idF As Integer = TryParse(cboProvenienzaFornitore.SelectedValue, 0)
                Dim repo As New RepoFornitori
                cboIndirizzoDestinazione.DataSource = repo.ListaIndirizziFornitore(idF)

                repo = Nothing
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub cboIndirizzoDestinazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIndirizzoDestinazione.SelectedIndexChanged
        Try
            ' With no selection, id 0 is looked up; a missing address clears the text.
            Dim indirizzo As IndirizziDocumenti = New RepoFornitori().getIndirizzo(TryParse(cboIndirizzoDestinazione.SelectedValue, 0))
            If indirizzo Is Nothing Then
                txtIndirizzoDestinazione.Text = ""
            Else

                ' The literal text "char(10)" is turned into real line breaks for the multi-line
                ' box.
                txtIndirizzoDestinazione.Text = indirizzo.IndirizzoSpedizioni.Replace("char(10)", vbCrLf)
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub dtpData_ValueChanged(sender As Object, e As EventArgs) Handles dtpData.ValueChanged

        GeneraNumeroFattura()
    End Sub

    Private Sub cboNumerazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNumerazione.SelectedIndexChanged
        GeneraNumeroFattura()
    End Sub

    ''' <summary>
    ''' Opens the numbering manager modally, then reloads and reselects the previous series, keeping
    ''' it even if it was deactivated.
    ''' </summary>
    Private Sub picgestnumerazione_Click(sender As Object, e As EventArgs) Handles picgestnumerazione.Click
        Dim IdSelezionato As Integer = TryParse(cboNumerazione.SelectedValue, 0)
        Dim ProgrDoc As Integer = TryParse(txt_protocollo.Text, "")

        Dim frmNd As New FrmNumerazioneDocumenti With {.IdTipologia = Idtipologia}

        frmNd.ShowDialog()
        LoadNumerazione()

        SetDropDownValueNumerazioneDocumenti(cboNumerazione, IdSelezionato)

        If IdSelezionato > 0 AndAlso TryParse(cboNumerazione.SelectedValue, 0) = 0 Then
            'se è stato disattivata la setto comunque
            Dim repo As New RepoNumerazioneDocumenti
            Dim listaNumerazione = repo.ListaNumerazioneDocumentiAttivi(Idtipologia)

            listaNumerazione.Insert(0, repo.getNumerazioneDocumento(IdSelezionato))

            Me.cboNumerazione.DataSource = listaNumerazione
            repo = Nothing
            SetDropDownValueNumerazioneDocumenti(Me.cboNumerazione, IdSelezionato)
        End If

        ' Reloading the series fires cboNumerazione_SelectedIndexChanged, which regenerates the
        ' number; the number saved before the dialog is put back.
        txt_protocollo.Text = ProgrDoc
    End Sub

#Region "documento relativo"

    ''' <summary>
    ''' Id of the invoice a return was created from; 0 for ordinary documents.
    ''' </summary>
    Dim IdFatturaRelativa As Long = 0
    ''' <summary>
    ''' Year of the loaded document, compared in GeneraNumeroFattura; 0 means no stored number to
    ''' reuse.
    ''' </summary>
    Dim YearFattura As Integer = 0

#End Region


End Class
