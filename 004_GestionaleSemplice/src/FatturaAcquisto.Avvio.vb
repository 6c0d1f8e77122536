' Sets up and saves a purchase document form used both for supplier invoices and for return slips,
' chosen by Idtipologia. On load it fills the lookup lists and grids first. Only when IdFattura is
' positive does it load an existing document's payments and data. It then adapts captions and
' layout to the document type. Saving runs the required-field check, then the payment check, and
' only when both pass inserts or updates the document, refreshes other lists and closes the form.
Imports GestionaleSempliceDataModels

Partial Public Class FatturaAcquisto
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements SupportUtility.ICalledFormSelProdotto

    Sub LoadNumerazione()
        cboNumerazione.DisplayMember = "NameNumDoc"
        cboNumerazione.ValueMember = "IdNumDoc"
        Dim rr As New RepoNumerazioneDocumenti
        ' DisplayMember and ValueMember are set before DataSource so the binding uses them; only
        ' the active numberings for the current document type are listed.
        cboNumerazione.DataSource = rr.ListaNumerazioneDocumentiAttivi(CShort(Idtipologia))
        rr = Nothing
    End Sub

    Private Sub FatturaAcquisto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadIva()
        LoadProdotti()
        LoadCausali()
        LoadPagamenti()
        LoadFornitori()
        LoadNumerazione()
        LoadContoSpese()
        InitGrigliaProdotti()
        InitGrigliaPagamenti()
        ' Runs after both grids are initialized, because the existing document's payments and data
        ' are loaded into them.
        If IdFattura > 0 Then
            LoadDettagliPagamenti()
            LoadDatiFattura()
        End If
        If FromPagamenti Then tabExtras.SelectedIndex = 1
        Select Case Idtipologia
            Case 4 'Fatture d'acquisto
                If IdFattura > 0 Then btnEmettiResoFornitore.Visible = True
                Me.Text = "Fattura d'Acquisto"
                Me.lblDataFattura.Text = "Data fattura"
                Me.lblTotaleFattura.Text = "Totale Fattura"
                Me.cmdPrint.Visible = False
                ' Only the invoice layout hides the destination panel and moves the data panel up;
                ' the destination address is only checked for supplier returns.
                Me.Height = 580
                pnldestinazione.Visible = False
                pnlDati.Location = New System.Drawing.Point(pnlDati.Location.X, 70)
            Case 5 'bolla di Reso
                Me.txt_RSRifFattura.Visible = True
                Me.Text = "Bolla di reso"
                Me.lblDataFattura.Text = "Data reso"
                Me.lblTotaleFattura.Text = "Totale Reso"
                Me.cmdPrint.Visible = True
                Me.lblNumero.Visible = False
                Me.txtNumeroFattura.Visible = False
        End Select
        ' Limits the protocol box to integer keystrokes using the shared handler.
        AddHandler Me.txt_protocollo.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
        ' Only new documents get a generated number; existing ones keep the loaded one.
        If IdFattura = 0 Then
            GeneraNumeroFattura()
        End If
        cmdSave.Enabled = Utility.CountFattureAcquisto()
    End Sub
        Private Function DatiObbligatoriFattura() As Boolean
            Dim msg As String = ""
            Dim num As Long
            ' Empty or non-numeric protocol text becomes 0 and is then reported as missing, e.g.
            ' "abc" gives 0.
            Try
                num = Long.Parse(txt_protocollo.Text)
            Catch ex As Exception
                num = 0
            End Try
            ' Messages pile up so the user sees every missing field in a single dialog.
            If cboProvenienzaFornitore.SelectedValue Is Nothing OrElse cboProvenienzaFornitore.SelectedValue <= 0 Then
                msg &= vbCrLf & " - Selezionare Fornitore"
            End If
            If Utility.TryParse(txtNumeroFattura.Text, "") = "" Then
                msg &= vbCrLf & " - Numero Fattura"
            End If
            If num = 0 Then
                msg &= vbCrLf & " - Numero Protocollo"
            End If
            If dgrProdotti.RowCount = 0 Then
                msg &= vbCrLf & " - Prodotti"
            End If
            If CboCausale.SelectedValue Is Nothing OrElse CboCausale.SelectedValue = 0 Then
                msg &= vbCrLf & " - Causale movimento di magazzino"
            End If
            If cboTipologiaPagamento.SelectedValue Is Nothing OrElse cboTipologiaPagamento.SelectedValue = 0 Then
                msg &= vbCrLf & " - Tipologia pagamento"
            End If
        If Idtipologia = PrivateModels.Enum.TipologiaDocumenti.ResoFornitore Then
            If cboIndirizzoDestinazione.SelectedValue Is Nothing OrElse cboIndirizzoDestinazione.SelectedValue <= 0 Then
                msg &= vbCrLf & " - Selezionare indirizzo di destinazione"
            End If
        End If
            ' A negative amount to settle means the payments exceed the total, e.g. total 100 with
            ' payments of 120 leaves -20.
            If Utility.tryparseDecimal(lblDaSaldare.Text, 0D) < 0 Then 'evita importi negativi di saldo
                msg &= vbCrLf & " - Totale da saldare minore di 0, controllare pagamenti"
            End If
            If Not msg.Equals("") Then
                MessageBox.Show("Inserire i seguenti dati:" & msg, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        End Function

        Private Function ControllaPagamenti() As Boolean
            Dim totpag As Decimal = 0
            ' With no payment rows, one unsettled payment for the whole document total is added
            ' through the normal save-payment handler before the sums are checked.
            If dgrPagamenti.Rows.Count = 0 Then
                txtImportoPagamento.Text = txtTotaleFattura.Text
                chkSaldato.Checked = False
                cmdSavePagamento_Click(Nothing, Nothing)
            End If
            For I As Integer = 0 To dgrPagamenti.Rows.Count - 1
                ' Column 4 holds each payment's amount; values that cannot be parsed count as 0.
                totpag += Utility.tryparseDecimal(dgrPagamenti.Item(4, I).Value, 0D)
            Next
            ' Any difference fails, e.g. total 100 against payments 60 + 30 = 90 leaves 10, so the
            ' payments tab is shown.
            If Utility.tryparseDecimal(txtTotaleFattura.Text, 0D) - totpag <> 0 Then
                tabExtras.SelectedIndex = 1
                MessageBox.Show("Attenzione," & vbCrLf & "Il totale dei pagamenti inseriti è diverso dal totale del documento!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If Not DatiObbligatoriFattura() Then Return
            If Not ControllaPagamenti() Then Return
            ' New documents are inserted and the form is cleared; existing ones are updated in
            ' place.
            If IdFattura = 0 Then
                InsertFattura(False)
                ClearForm()
            Else
                ModificaFattura(False)
            End If
            ' Other open lists are refreshed only after a successful save; on any exception the
            ' error is shown and the form stays open.
            Utility.RefreshListaDocPassivi()
            Utility.RefreshProdotti()
            My.Forms.FrmElePagamenti.LoadGriglia()
            Me.Close()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

End Class
