' Sets up the document-editing form when it opens, for invoices, receipts, credit notes, customer
' orders, quotes and transport documents. Fattura_Load reads setting flags, reshapes the layout by
' tipologia and IdSottoTipoFattura, and fills every dropdown through the Load* methods. It then
' either loads an existing document (idOrdine set) or generates a new number. The loading flag is
' raised while data is filled in, and the combo handlers are attached last through AddEvent.
' InitMenuNuovo builds the "new document" menu, whose item tags MenuNuovoClick parses either to
' convert a quote in place or to open a fresh Fattura linked to the current one.
Imports GestionaleSempliceDataModels
Imports SupportUtility

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto

    ''' <summary>
    ''' Receives the id picked in a product search through ICalledFormSelProdotto and selects the
    ''' matching entry in the product dropdown via Utility.SetDropDownValueProdottiLista.
    ''' </summary>
    Public Sub SelectProdottoFromSearch(id As Integer) Implements ICalledFormSelProdotto.SelectProdottoFromSearch
        Utility.SetDropDownValueProdottiLista(CboProdotto, id)
    End Sub

    ''' <summary>
    ''' Attaches handlers with AddHandler instead of Handles, so they only run once this is called.
    ''' Fattura_Load calls it as its last step, after every DataSource is bound, so the
    ''' SelectedIndexChanged events raised by binding never reach these handlers. Calling it a
    ''' second time would subscribe each handler twice.
    ''' </summary>
    Private Sub AddEvent()
        AddHandler Me.CboIvaSpese.SelectedIndexChanged, AddressOf Me.CboIvaSpese_SelectedIndexChanged
        AddHandler Me.CboIvaContributi.SelectedIndexChanged, AddressOf Me.CboIvaContributi_SelectedIndexChanged

        AddHandler Me.CboSpese.SelectedIndexChanged, AddressOf Me.CboSpese_SelectedIndexChanged

        AddHandler Me.CboProdotto.SelectedIndexChanged, AddressOf Me.CboProdotto_SelectedIndexChanged

        AddHandler Me.CboGruppi.SelectedIndexChanged, AddressOf Me.CboGruppi_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Step order matters: flags and layout first, then the dropdown lists, then either the
    ''' existing document or a new number and the customer list, then the captions per tipologia.
    ''' Any exception is shown through Utility.mostraErrore, and the remaining steps, including
    ''' AddEvent, are skipped.
    ''' </summary>
    Private Sub Fattura_Load() Handles MyBase.Load

        Try


            ' Display and value members are set here because LoadClienti and the single-customer
            ' branch below only assign DataSource.
            Me.cboCliente.DisplayMember = "Value"
            Me.cboCliente.ValueMember = "Key"

            Dim SettNumNotecredito As New Setting("FLGNUMNOTECREDITO")
            ' Each flag is parsed with False as the fallback, so a missing or unparsable setting
            ' leaves the feature off.
            NumeraSeparatamenteNCF = Utility.TryParse(SettNumNotecredito.getValore(), False)

            'caricamento del flag ritenuta d'acconto
            Dim SettRitenutaAcconto As New Setting("FLGRITACCONTO")
            RitenutaAcconto = Utility.TryParse(SettRitenutaAcconto.getValore(), False)

            'caricamento del flag contributi
            Dim SettContributi As New Setting("FLGCONTRRITACCONTO")
            ContributiSoggettiRitenuta = Utility.TryParse(SettContributi.getValore(), False)


            'caricamento del flag valute multiple
            Dim SettValuteMultiple As New Setting("FLGVALUTEMULTIPLE")
            ' The currency panel is shown only when the multiple-currency setting parses to True.
            pnlValute.Visible = Utility.TryParse(SettValuteMultiple.getValore(), False)

            ' Only the VETRERIA activity type loads the extra glass component data; every other
            ' type does nothing here.
            Select Case Utility.TipologiaAttivita
                Case PrivateModels.Enum.TipologiaAttivita.VETRERIA.ToString
                    LoadComponenteVetro()
                Case Else

            End Select

            ' These repositories must exist before LoadClienti and getClienteItem run further down
            ' in this method.
            _RpClienti = New RepoClienti()

            _BllClienti = New GSBLL.Clienti.BLLClienti()



            Me.txtIndirizzoDestinazione.Text = ""
            Me.txtIndirizzoFatturazione.Text = ""

            ' Shipping data applies only to accompanying invoices and transport documents.
            ' IBSpedizione records the choice, and for every other document the whole shipping tab
            ' is removed.
            If IdSottoTipoFattura = IdSottotipo.Accompagnatoria OrElse tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
                IBSpedizione = True
                LoadPorto()
                LoadAspettoBeni()
                LoadCausaliTrasporto()
                LoadIncaricatoTrasporto()
                LoadVettori()
            Else
                IBSpedizione = False
                'disabilito i campi di spedizione
                Me.tabExtras.TabPages.Remove(tabSpedizione)


            End If


            '----Parcelle layout
            If IdSottoTipoFattura = IdSottotipo.Acconto Then
                ' Acconto hides the product-entry controls and makes txtLordo editable
                ' (highlighted yellow) so the amount is typed directly. The customer-document
                ' label and combo move up into the freed space, and the expenses panel is hidden.
                Me.lblDesGruppi.Visible = False
                Me.chk_testolibero.Visible = False
                Me.CboGruppi.Visible = False
                Me.AddGruppi.Visible = False
                Me.CboProdotto.Visible = False
                Me.btnCercaProdotti.Visible = False
                Me.txtQta.Visible = False
                Me.txtPrezzo.Visible = False
                Me.txtSconto.Visible = False
                Me.txtLordo.ReadOnly = False
                Me.txtLordo.BackColor = Color.Yellow

                Me.lbl_DocCliente.Location = New Point(8, 50)
                Me.CboDocCliente.Location = New Point(192, 48)
                Me.pnl_Spese.Visible = False
            End If

            If IdSottoTipoFattura = IdSottotipo.Differita Then
                ' Differita uses the same reduced layout as Acconto, except that the expenses
                ' panel stays visible.
                Me.lblDesGruppi.Visible = False
                Me.CboGruppi.Visible = False
                Me.chk_testolibero.Visible = False
                Me.AddGruppi.Visible = False
                Me.CboProdotto.Visible = False
                Me.btnCercaProdotti.Visible = False
                Me.txtQta.Visible = False
                Me.txtPrezzo.Visible = False
                Me.txtSconto.Visible = False
                Me.txtLordo.ReadOnly = False
                Me.txtLordo.BackColor = Color.Yellow

                Me.lbl_DocCliente.Location = New Point(8, 50)
                Me.CboDocCliente.Location = New Point(192, 48)
            End If

            ' Both grids are initialised before LoadDettagliFattura can add rows to them.
            InitGrigliaProdotti()

            Call InitGrigliaPagamenti()


            If IdSottoTipoFattura = IdSottotipo.Differita Then
                ' For Differita, DisabilitaInsertProdotti disables product entry whatever argument
                ' it is given.
                DisabilitaInsertProdotti(False)
            End If

            '(04/10/2021) Regime Minimi
            If tipologia = EnumTipologieDocumenti.FATTURA Then
                ' ABIREGCONMIN is compared with 0 and also used as an IdRegime key. A value above
                ' 0 shows the checkbox and, when Bas_Regimi has that regime, sets its caption to
                ' the regime's EtichettaRegime.
                Dim AbiRegConMinSetting = New Setting("ABIREGCONMIN")
                Dim ABIREGCONMIN = AbiRegConMinSetting.getValore()
                Chk_RegimeMinimi.Visible = IIf(ABIREGCONMIN > 0, True, False)

                Dim REGCONMIN = New Setting("REGCONMIN")
                Chk_RegimeMinimi.Checked = REGCONMIN.getValore()
                If ABIREGCONMIN > 0 Then
                    Using Db As New GSDataModel()
                        Dim leggiidEtRegime = (From c In Db.Bas_Regimi Where c.IdRegime = ABIREGCONMIN).FirstOrDefault
                        If leggiidEtRegime IsNot Nothing Then Chk_RegimeMinimi.Text = Utility.TryParse(leggiidEtRegime.EtichettaRegime, "")
                    End Using
                End If

                Dim rif_RIRegimeFiscale = New Setting("RIRegimeFiscale")
                Dim RIRegimeFiscale = rif_RIRegimeFiscale.getValore()

                ' The virtual stamp checkbox appears only when the RIRegimeFiscale setting equals
                ' "RF19".
                Chk_BolloVirtuale.Visible = (RIRegimeFiscale = "RF19")
            End If


            LoadListini()

            LoadValute()

            ' Transport documents carry no balances, payments or expenses. IBPagamenti = False
            ' records that the payments tab was removed.
            If tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
                LoadTipoDocTrasporto()
                pnl_ImportiSaldi.Visible = False
                tabExtras.TabPages.Remove(tabPagamenti)
                pnl_Spese.Visible = False
                IBPagamenti = False

            End If

            If tipologia = EnumTipologieDocumenti.ORDINECLIENTE OrElse tipologia = EnumTipologieDocumenti.PREVENTIVO Then
                'ordine e preventivo
                Me.lbl_DocCliente.Visible = False
                Me.CboDocCliente.Visible = False
            End If

            If tipologia = EnumTipologieDocumenti.ORDINECLIENTE Then
                LoadStatoOrdine()
            End If

            Select Case Utility.TipologiaAttivita
                Case PrivateModels.Enum.TipologiaAttivita.VETRERIA.ToString
                    pnl_Spese.Visible = False
                Case Else

            End Select

            LoadDettagliPagamenti()

            Call LoadProdotti()

            Call LoadCausali()

            Call LoadPagamenti()

            ' -1 means no address row or payment row is selected yet.
            Me.RowIndexIndirizzo = -1

            Me.RowIndexPagamento = -1

            Call LoadNumerazione()

            Call LoadIva()

            Call LoadGruppiFatturazione()


            Call LoadSpese()

            ' The withholding list is loaded only when the flag is on. The same flag later
            ' decides, for invoices, whether pnl_ritenutadacconto is shown.
            If RitenutaAcconto = True Then
                Call LoadRitenuteAcconto()
            End If

            ' loading stays True until the captions are set below, so code that checks it can
            ' ignore changes made while data is being filled in.
            loading = True


            ' Index 1 is the second remaining tab, which is renamed "Scadenze" for customer
            ' orders.
            If FromPagamenti Then
                Me.tabExtras.SelectedIndex = 1
            End If

            ' A non-zero idOrdine means an existing document: header data loads first, then the
            ' detail rows. A failure in the details shows a generic message, and the load
            ' continues.
            If idOrdine Then
                loading = True
                Call LoadDatiFattura()
                Try
                    LoadDettagliFattura()
                Catch ex As Exception
                    MsgBox("Si è verificato un errore durante il caricamento")
                End Try


            Else

                'carico il documento per gli ordini del cliente


                GeneraNumeroFattura()

                ' When the form is opened for a given customer, only that customer is bound and
                ' the combo is locked; otherwise the full list is loaded.
                If idSelCliente > 0 Then
                    With _RpClienti
                        cboCliente.DataSource = .getClienteItem(idSelCliente)
                        Me.cboCliente.Enabled = False

                    End With
                Else
                    'carico le anagrafiche dei clienti
                    Call LoadClienti()
                End If




                'contributi
                Dim ContributiAbilita As New Setting("ContributiAbilita")
                Dim ContributiDes As New Setting("ContributiDes")
                Dim ContributiVal As New Setting("ContributiVal")
                ' Contributions are offered only when the setting is on, the document is not a
                ' transport document and the subtype is not Acconto. In every other case all
                ' contribution controls are hidden.
                If Convert.ToBoolean(ContributiAbilita.getValore()) = True And tipologia <> EnumTipologieDocumenti.DOCUMENTO_TRASPORTO And IdSottoTipoFattura <> IdSottotipo.Acconto Then
                    Me.ckbContributiAbilita.Checked = Convert.ToBoolean(ContributiAbilita.getValore())
                    Me.txtContributiDes.Text = Utility.TryParse(ContributiDes.getValore(), "")
                    Me.txtContributiVal.Text = Utility.EuroOut(ContributiVal.getValore(), "2")

                    Me.txtContributiImporto.Visible = True
                    Me.txtContributiDes.Visible = True
                    Me.txtContributiImporto.Visible = True
                    Me.txtContributiVal.Visible = True
                    Me.CboIvaContributi.Visible = True
                    Me.Txt_ContributiTotale.Visible = True
                Else
                    Me.ckbContributiAbilita.Visible = False

                    Me.txtContributiDes.Visible = False
                    Me.txtContributiImporto.Visible = False
                    Me.txtContributiVal.Visible = False
                    Me.CboIvaContributi.Visible = False
                    Me.Txt_ContributiTotale.Visible = False
                End If
            End If


            ' Duplica clears the identifiers after the source data has loaded, so the copy is
            ' saved as a new document. Because idOrdine is now Nothing, the later idOrdine > 0
            ' checks hide the credit-note and emit buttons, and a fresh number is generated
            ' further down, once loading is False.
            If Duplica = True Then
                idOrdine = Nothing
                idOrdineRelativo = 0
                YearFattura = 0
            End If

            ' Each document type sets its own title, total label and button visibility. Only saved
            ' documents (idOrdine > 0) get the conversion menu through InitMenuNuovo.
            If tipologia = EnumTipologieDocumenti.FATTURA Then
                If idOrdine > 0 Then
                    btnNotaCredito.Visible = True
                End If
                Me.Text = RepoOrdini.getDesSottoTipoFattura(IdSottoTipoFattura)
                pnl_ritenutadacconto.Visible = RitenutaAcconto

                btnEmettiFattura.Visible = False
                Me.lblTotaleFattura.Text = "Totale Fattura"
            ElseIf tipologia = EnumTipologieDocumenti.RICEVUTARICEVUTAFISCALE Then

                Me.Text = RepoOrdini.getDesTipologiaDocumenti(tipologia)
                Me.lblTotaleFattura.Text = "Totale Ricevuta"

            ElseIf tipologia = EnumTipologieDocumenti.NOTACREDITO Then
                Me.Text = RepoOrdini.getDesTipologiaDocumenti(tipologia)

                btnNotaCredito.Visible = False
                btnEmettiFattura.Visible = False
                Me.lblTotaleFattura.Text = "Totale Nota Credito"
                txt_NCRifFattura.Visible = True

            ElseIf tipologia = EnumTipologieDocumenti.ORDINECLIENTE Then
                Me.Text = RepoOrdini.getDesTipologiaDocumenti(tipologia)
                btnNotaCredito.Visible = False
                If idOrdine > 0 Then
                    btnEmettiFattura.Visible = True
                    InitMenuNuovo()
                End If

                Me.lblTotaleFattura.Text = "Totale Ordine Cliente"
                Pnl_StatoOrdine.Visible = True
                tabExtras.TabPages.Item(1).Text = "Scadenze"
                Me.chkSaldato.Visible = False

            ElseIf tipologia = EnumTipologieDocumenti.PREVENTIVO Then

                Me.Text = RepoOrdini.getDesTipologiaDocumenti(tipologia)


                Me.lblTotaleFattura.Text = "Totale Preventivo"


                btnNotaCredito.Visible = False

                chkSaldato.Checked = False
                chkSaldato.Enabled = False
                If idOrdine > 0 Then

                    ' The emit button for a saved quote is shown according to the result of
                    ' Utility.CountFatture.
                    btnEmettiFattura.Visible = Utility.CountFatture()
                    InitMenuNuovo()

                End If

            ElseIf tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
                Me.Text = RepoOrdini.getDesTipologiaDocumenti(tipologia)


                Me.lblTotaleFattura.Text = "Totale Doc.di Trasporto"


                btnNotaCredito.Visible = False
                btnEmettiFattura.Visible = False
                Dim SettVisTipoDdt As New Setting("VISTIPODDT")
                ' Whether the transport-document type panel is shown comes from the VISTIPODDT
                ' setting, converted with CType.
                pnl_tipodoctrasporto.Visible = CType(SettVisTipoDdt.getValore(), Boolean)

                If idOrdine > 0 Then
                    btnEmettiFattura.Visible = True

                    InitMenuNuovo()
                End If

            End If
            Me.loading = False

            If Duplica Then
                GeneraNumeroFattura()
            End If

            ' Save depends on Utility.CountCodAttivi for this tipologia, and print follows
            ' whatever save gets.
            cmdSave.Enabled = Utility.CountCodAttivi(tipologia)
            cmdPrint.Enabled = cmdSave.Enabled

            ' Attaching the handlers only now keeps all the binding above from firing them.
            AddEvent()
        Catch ex As Exception

            Utility.mostraErrore(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Fills MenuNuovo with the documents this one can become. Each Tag holds "new tipologia|new
    ''' subtype|source tipologia", which MenuNuovoClick splits. For example, a transport document
    ''' gets only "Fattura Differita", with the first two tag fields 1 and 3, and only when
    ''' Utility.CountFatture allows it.
    ''' </summary>
    Private Sub InitMenuNuovo()

        If tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
            If Utility.CountFatture() Then

                Dim AddSubNuovo As New MenuItem("Fattura Differita", New EventHandler(AddressOf MenuNuovoClick))
                AddSubNuovo.Tag = "1|3|" & EnumTipologieDocumenti.DOCUMENTO_TRASPORTO
                MenuNuovo.MenuItems.Add(AddSubNuovo)
            End If
        Else
            If Utility.CountFatture() Then

                Dim AddSubNuovo As New MenuItem("Fattura", New EventHandler(AddressOf MenuNuovoClick))
                AddSubNuovo.Tag = "1|1|" & EnumTipologieDocumenti.ORDINECLIENTE
                MenuNuovo.MenuItems.Add(AddSubNuovo)

                ' A quote offers only the plain invoice; the acconto and accompanying variants are
                ' added for other types.
                If tipologia <> EnumTipologieDocumenti.PREVENTIVO Then


                    Dim AddSubNuovo1 As New MenuItem("Fattura d'Acconto", New EventHandler(AddressOf MenuNuovoClick))
                    AddSubNuovo1.Tag = "1|4|" & EnumTipologieDocumenti.ORDINECLIENTE
                    MenuNuovo.MenuItems.Add(AddSubNuovo1)


                    Dim AddSubNuovo2 As New MenuItem("Fattura Accompagnatoria", New EventHandler(AddressOf MenuNuovoClick))
                    AddSubNuovo2.Tag = "1|2|" & EnumTipologieDocumenti.ORDINECLIENTE
                    MenuNuovo.MenuItems.Add(AddSubNuovo2)
                End If
            End If

            ' The transport-document option needs Utility.CountDDT and is never offered for
            ' quotes.
            If tipologia <> EnumTipologieDocumenti.PREVENTIVO AndAlso Utility.CountDDT() Then

                Dim AddSubNuovo As New MenuItem("Documento di trasporto", New EventHandler(AddressOf MenuNuovoClick))
                AddSubNuovo.Tag = "6|0|" & EnumTipologieDocumenti.ORDINECLIENTE
                MenuNuovo.MenuItems.Add(AddSubNuovo)
            End If

            If Utility.CountRicevuteFiscali() Then

                Dim AddSubNuovo As New MenuItem("Ricevuta Fiscale", New EventHandler(AddressOf MenuNuovoClick))
                AddSubNuovo.Tag = "10|0|" & EnumTipologieDocumenti.ORDINECLIENTE
                MenuNuovo.MenuItems.Add(AddSubNuovo)
            End If

        End If

    End Sub

    Public Sub LoadListini()
        Me.cboListino.DisplayMember = "Value"
        Me.cboListino.ValueMember = "Key"
        Dim RpLis As New RepoListini()
        Me.cboListino.DataSource = RpLis.getListaListini()
        RpLis = Nothing

    End Sub

    Public Sub LoadValute()
        Me.cboValuta.DisplayMember = "Value"
        Me.cboValuta.ValueMember = "Key"
        Dim RpLis As New RepoValute()
        Me.cboValuta.DataSource = RpLis.getListaValute()

        Dim pred As PrivateModels.KeyValuePair = RpLis.Predefinito
        If pred IsNot Nothing Then
            Utility.SetDropDownValuePair(Me.cboValuta, pred.Key)
        End If
        RpLis = Nothing
    End Sub

    Private Sub MenuNuovoClick(sender As Object, e As EventArgs)
        Try


            Me.Cursor = Cursors.WaitCursor

            ' vals(0) becomes the new tipologia, vals(1) the subtype and vals(2) the source type.
            Dim vals As String() = sender.Tag.ToString().Split("|"c)

            ' A saved quote is converted in place. YearFattura is reset, tipologia and subtype are
            ' taken from the tag, a new number is generated, and the numbering is reloaded under
            ' loading. The window title and total label are then switched to invoice wording.
            If tipologia = PrivateModels.Enum.TipologiaDocumenti.PREVENTIVO Then
                If idOrdine > 0 Then

                    YearFattura = 0

                    Try
                        tipologia = Utility.TryParse(vals(0), 0)
                        IdSottoTipoFattura = Utility.TryParse(vals(1), 0)
                        GeneraNumeroFattura()
                        loading = True
                        Call LoadNumerazione()

                        Me.Text = RepoOrdini.getDesSottoTipoFattura(IdSottoTipoFattura)
                        Me.lblTotaleFattura.Text = "Totale Fattura"
                        chkSaldato.Enabled = True

                        btnEmettiFattura.Visible = False
                        loading = False
                    Catch ex As Exception
                        Utility.mostraErrore(ex)
                    End Try

                End If

            Else
                ' Every other type opens a new modal form. idSelOrdine joins the source type with
                ' this document's id; for a source type X and idOrdine 42 it becomes "X|42". The
                ' current customer becomes idSelCliente (0 when none is selected). After the
                ' dialog returns, it is disposed and this form closes.
                Dim _formFattura As New Fattura
                _formFattura.idOrdine = Nothing
                _formFattura.idSelOrdine = vals(2) & "|" & idOrdine.ToString()

                _formFattura.idSelCliente = Utility.TryParse(Me.cboCliente.SelectedValue, 0)
                _formFattura.tipologia = Utility.TryParse(vals(0), 0)
                _formFattura.IdSottoTipoFattura = Utility.TryParse(vals(1), 0)
                _formFattura.ShowDialog()
                _formFattura.Dispose()
                Me.Close()
            End If


        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' With True, the argument is recomputed from the grid. An empty grid enables the
    ''' customer-document combo; otherwise it stays enabled only if some row's type is neither
    ''' NORMALE nor SIMBOLO, and a missing value counts as NORMALE. For example, one NORMALE row and
    ''' one SIMBOLO row give False. With False, the combo is simply disabled.
    ''' </summary>
    Private Sub DisabilitaInsertDocumenti(CheckorApply As Boolean)
        If CheckorApply Then
            CheckorApply = False
            'Questo serve perchè se la riga non è di le note del righello abilito i dati del cliente
            If Me.dgrProdotti.Rows.Count = 0 Then
                CheckorApply = True
            End If
            For Each row As DataGridViewRow In Me.dgrProdotti.Rows
                If Utility.TryParse(row.Cells(IndexColTipoRow).Value, PrivateModels.Enum.TipoDettaglioFattura.NORMALE) <> PrivateModels.Enum.TipoDettaglioFattura.NORMALE AndAlso Utility.TryParse(row.Cells(IndexColTipoRow).Value, PrivateModels.Enum.TipoDettaglioFattura.NORMALE) <> PrivateModels.Enum.TipoDettaglioFattura.SIMBOLO Then
                    CheckorApply = True
                    Exit For
                End If
            Next

        End If
        Me.CboDocCliente.Enabled = CheckorApply
    End Sub


    ''' <summary>
    ''' Enables or disables every product-entry control together. For Differita the argument is
    ''' forced to False, so product entry cannot be re-enabled there.
    ''' </summary>
    Private Sub DisabilitaInsertProdotti(CheckorApply As Boolean)
        If IdSottoTipoFattura = IdSottotipo.Differita Then
            CheckorApply = False
        End If
        Me.chk_testolibero.Enabled = CheckorApply
        Me.txt_testoLibero.Enabled = CheckorApply
        Me.CboProdotto.Enabled = CheckorApply
        Me.btnCercaProdotti.Enabled = CheckorApply
        Me.txtQta.Enabled = CheckorApply
        Me.txtPrezzo.Enabled = CheckorApply
        Me.txtSconto.Enabled = CheckorApply
        Me.CboIva.Enabled = CheckorApply
        Me.cmdSaveProdotti.Enabled = CheckorApply
        Me.CboGruppi.Enabled = CheckorApply
        Me.AddGruppi.Enabled = CheckorApply
    End Sub

    ''' <summary>
    ''' Relies on _RpClienti having been created in Fattura_Load; DisplayMember and ValueMember were
    ''' set there too.
    ''' </summary>
    Public Sub LoadClienti()
        With _RpClienti
            Me.cboCliente.DataSource = .ListaClienti
        End With

    End Sub
    Public Sub LoadSpese()
        'load delle spese associate al documento
        Me.CboSpese.DisplayMember = "DesSpese"
        Me.CboSpese.ValueMember = "IdSpese"
        Dim RpSpe As New RepoSpese()
        ' Only active expenses are listed, shown by DesSpese and keyed by IdSpese.
        Me.CboSpese.DataSource = RpSpe.ListaSpeseAttivi()
        RpSpe = Nothing

    End Sub

    Public Sub LoadRitenuteAcconto()
        Me.Cbo_Ritenuta.DisplayMember = "Descrizione"
        Me.Cbo_Ritenuta.ValueMember = "IdRitenuta"
        Dim RpRit As New RepoRitenuteAcconto()
        ' Binds the withholding-tax list; Fattura_Load calls this only when the ritenuta flag is
        ' on.
        Me.Cbo_Ritenuta.DataSource = RpRit.ListaRitenuteAcconto
        RpRit = Nothing

    End Sub

    Public Sub LoadGruppiFatturazione()
        'load del dropdown dei gruppi fatturazione
        Me.CboGruppi.DisplayMember = "Value"
        Me.CboGruppi.ValueMember = "Key"
        Dim RpGrp As New RepoGruppiFatturazione()
        Me.CboGruppi.DataSource = RpGrp.ListaGruppiFatturazione
        RpGrp = Nothing

    End Sub

    Public Sub LoadPagamenti()

        Me.cboTipologiaPagamento.DisplayMember = "Value"
        Me.cboTipologiaPagamento.ValueMember = "Key"

        Dim RpPag As New GSBLL.Pagamenti.BLLBasTipoPagamento()

        ' After binding, the predefined payment type, if any, is selected by its integer key.
        Me.cboTipologiaPagamento.DataSource = RpPag.getListaPerDropDown()

        Utility.SetDropDownValuePairs(Of Integer)(Me.cboTipologiaPagamento, RpPag.Predefinito)

        RpPag = Nothing

    End Sub

    Public Sub LoadVettori()
        Me.cboVettore.DisplayMember = "Value"
        Me.cboVettore.ValueMember = "Key"
        Dim RpLis As New RepoVettori()

        ' As in LoadValute, the predefined carrier is selected only when the repository reports
        ' one.
        Me.cboVettore.DataSource = RpLis.ListaVettori()

        Dim pred As PrivateModels.KeyValuePair = RpLis.Predefinito
        If pred IsNot Nothing Then
            Utility.SetDropDownValuePair(Me.cboVettore, pred.Key)
        End If

        RpLis = Nothing
    End Sub

End Class
