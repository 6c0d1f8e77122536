' Loads the lookup drop-downs of the Fattura form from repositories and fills the form from a
' saved document row. Each loader binds a combo to a Key/Value list and, where the repository
' offers a default, selects it. LoadDatiFattura reads the row for idOrdine and only selects values
' in combos that must already be filled. Where a saved numbering series or expense entry is no
' longer active, it puts that entry back into the list. It detaches the Cbo_Ritenuta and
' ckbContributiAbilita handlers while setting their values, then calls the customer and address
' handlers directly so their dependent lists and text boxes match the restored ids.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports SupportUtility
Imports GSBLL
Imports ZalmeLia.GsGrid
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports System.Data.Entity
Imports JalleNor

Partial Public Class Fattura
    Inherits Office2007Form
    Implements ICalledFormSelProdotto

    ''' <summary>
    ''' Rebuilds CboDocCliente from the selected customer's documents, filtered by
    ''' IdSottoTipoFattura and tipologia. Errors are shown through mostraErrore and not rethrown.
    ''' </summary>
    Public Sub LoadDocumentiCliente()
        Try
            ' This reads the Enabled state left by the previous fill, so the product-list reset
            ' must run before Enabled is recomputed further down.
            If CboDocCliente.Enabled Then
                EliminaProdottiDDT(0)
            Else
                PreparaListaProdottiConSoloProdotti()
            End If

            CboDocCliente.Items.Clear()
            Dim cliente As Integer
            ' With no customer selected this falls back to 0, and the document list is still
            ' queried with 0.
            cliente = TryParse(cboCliente.SelectedValue, 0)
            CboDocCliente.DisplayMember = "Value"
            CboDocCliente.ValueMember = "Key"
            ' The blank Key 0 entry is always first, so a count of 1 means the customer has no
            ' matching documents.
            CboDocCliente.Items.Add(New KeyValuePairString With {.Key = 0, .Value = ""})
            For Each row In ClsOrdini.getListaDocCliente(cliente, IdSottoTipoFattura, tipologia).Rows
                CboDocCliente.Items.Add(New KeyValuePairString With {.Key = row("Key"), .Value = row("Value")})
            Next
            ' Example: three documents give four items and enable the combo; no documents give one
            ' item and disable it.
            CboDocCliente.Enabled = Not (CboDocCliente.Items.Count = 1)
            ' A document issued from another ("Emetti") starts from that one.
            If idSelOrdine <> "" Then SetDropDownValuePairString(CboDocCliente, idSelOrdine)
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the order states from the BLL list and selects the first entry as the starting state.
    ''' </summary>
    Public Sub LoadStatoOrdine()
        CboStatoOrdine.Items.Clear()
        CboStatoOrdine.DisplayMember = "Value"
        CboStatoOrdine.ValueMember = "Key"
        Dim bllSTO As New GSBLL.Ordini.BLLBasStatoOrdine
        CboStatoOrdine.DataSource = bllSTO.getListaPerDropDown()
        bllSTO = Nothing

        CboStatoOrdine.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' LoadPorto, LoadIncaricatoTrasporto, LoadTipoDocTrasporto and LoadAspettoBeni follow the same
    ''' pattern. Each binds the repository list, then selects the repository's Predefinito key only
    ''' when one exists. Otherwise the combo keeps the selection that binding gives it.
    ''' </summary>
    Public Sub LoadCausaliTrasporto()
        cboCausaleTrasp.DisplayMember = "Value"
        cboCausaleTrasp.ValueMember = "Key"
        Dim t As New RepoCausaliTrasporto
        cboCausaleTrasp.DataSource = t.ListaRepoCausaliTrasporto
        Dim c As KeyValuePair = t.Predefinito
        If c IsNot Nothing Then SetDropDownValuePair(cboCausaleTrasp, c.Key)
        t = Nothing
    End Sub


    Public Sub LoadPorto()
        CboPorto.DisplayMember = "Value"
        CboPorto.ValueMember = "Key"
        Dim t As New RepoPortoTrasporto
        CboPorto.DataSource = t.ListaRepoPortoTrasporto
        Dim c As KeyValuePair = t.Predefinito
        If c IsNot Nothing Then SetDropDownValuePair(CboPorto, c.Key)
        t = Nothing
    End Sub

    Public Sub LoadIncaricatoTrasporto()
        CboIncaricato.DisplayMember = "Value"
        CboIncaricato.ValueMember = "Key"
        Dim t As New RepoIncaricatoTrasporto
        CboIncaricato.DataSource = t.ListaRepoIncaricatoTrasporto
        Dim c As KeyValuePair = t.Predefinito
        If c IsNot Nothing Then SetDropDownValuePair(CboIncaricato, c.Key)
        t = Nothing
    End Sub

    Public Sub LoadTipoDocTrasporto()
        cboTipoDocTrasporto.DisplayMember = "Value"
        cboTipoDocTrasporto.ValueMember = "Key"
        Dim t As New RepoTipoDDT
        cboTipoDocTrasporto.DataSource = t.ListaRepoTipoDDT
        Dim c As KeyValuePair = t.Predefinito
        If c IsNot Nothing Then SetDropDownValuePair(cboTipoDocTrasporto, c.Key)
        t = Nothing
    End Sub

    Public Sub LoadAspettoBeni()
        CboAspetto.DisplayMember = "Value"
        CboAspetto.ValueMember = "Key"
        Dim t As New RepoAspettoBeni
        CboAspetto.DataSource = t.ListaRepoAspettoBeni
        Dim c As KeyValuePair = t.Predefinito
        If c IsNot Nothing Then SetDropDownValuePair(CboAspetto, c.Key)
        t = Nothing
    End Sub

    ''' <summary>
    ''' Binds the active numbering series for the document type. A NOTACREDITO shares the series of
    ''' type 1 unless NumeraSeparatamenteNCF is set. Example: NOTACREDITO with the flag off queries
    ''' type 1, and with the flag on queries the NOTACREDITO value itself.
    ''' </summary>
    Public Sub LoadNumerazione()
        cboNumerazione.DisplayMember = "NameNumDoc"
        cboNumerazione.ValueMember = "IdNumDoc"
        Dim valTipo As Integer = tipologia
        If tipologia = EnumTipologieDocumenti.NOTACREDITO AndAlso Not NumeraSeparatamenteNCF Then valTipo = 1

        Dim t As New RepoNumerazioneDocumenti
        cboNumerazione.DataSource = t.ListaNumerazioneDocumentiAttivi(valTipo)
        t = Nothing
    End Sub

    ''' <summary>
    ''' All three VAT combos are bound to ListaIvaID, read once per combo. The catch only rethrows,
    ''' so failures reach the caller unchanged.
    ''' </summary>
    Public Sub LoadIva()
        Try
            CboIvaSpese.DisplayMember = "Value"
            CboIvaSpese.ValueMember = "Key"
            CboIva.DisplayMember = "Value"
            CboIva.ValueMember = "Key"
            CboIvaContributi.DisplayMember = "Value"
            CboIvaContributi.ValueMember = "Key"
            Dim t As New RepoIva

            CboIva.DataSource = t.ListaIvaID
            CboIvaSpese.DataSource = t.ListaIvaID
            CboIvaContributi.DataSource = t.ListaIvaID
            t = Nothing

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from the row of idOrdine. When no row is found, nothing is changed.
    ''' Exceptions propagate to the caller.
    ''' </summary>
    Public Sub LoadDatiFattura()
        Dim regimeFiscaleOrdine As Integer
        Try

            Dim dr As DataRow = ClsOrdini.getOrdine(idOrdine)
            If dr IsNot Nothing Then
                Dim cliente As Integer = TryParse(dr("idCliente"), 0)
                Dim idDoc As Integer
                Dim idSpese As Integer

                ' When duplicating, the customer combo keeps its full list and stays editable, and
                ' the saved addresses are not restored further down.
                If Not Duplica Then 'Se non si crea una copia carica le informazioni per il cliente
                    cboCliente.DataSource = _RpClienti.getClienteItem(cliente)
                    cboCliente.Enabled = False
                    CboDocCliente.Enabled = False
                End If

                txt_NCRifFattura.Text = TryParse(dr("RifFattura"), "") 'Carica il Rif. Fattura se salvato
                idDoc = TryParse(dr("IdNumDoc"), 0)
                SetDropDownValueNumerazioneDocumenti(cboNumerazione, idDoc)

                'Verifica se la Numerazione è stata disabilitata
                If idDoc > 0 AndAlso TryParse(cboNumerazione.SelectedValue, 0) = 0 Then
                    ' The saved series id is not among the active ones, because the selection
                    ' reads 0. The list is rebuilt with that saved series inserted at index 0 so
                    ' it can still be shown and selected. Example: saved id 7 now disabled gives
                    ' [series 7, active series...].
                    Dim repoNumerazioneDocumenti As New RepoNumerazioneDocumenti
                    Dim lista As List(Of NumerazioneDocumenti) = repoNumerazioneDocumenti.ListaNumerazioneDocumentiAttivi(If(tipologia = EnumTipologieDocumenti.NOTACREDITO AndAlso Not NumeraSeparatamenteNCF, 1, tipologia))
                    lista.Insert(0, repoNumerazioneDocumenti.getNumerazioneDocumento(idDoc))
                    cboNumerazione.DataSource = lista
                    repoNumerazioneDocumenti = Nothing
                    SetDropDownValueNumerazioneDocumenti(cboNumerazione, idDoc)
                End If
                idSpese = TryParse(dr("IdSpese"), 0)
                SetDropDownValueSpese(CboSpese, idSpese)

                ' Same recovery for an expense entry that is no longer in the active list.
                If idSpese > 0 AndAlso TryParse(CboSpese.SelectedValue, 0) = 0 Then
                    Dim repoSpese As New RepoSpese
                    Dim lista As List(Of Spese) = repoSpese.ListaSpeseAttivi
                    lista.Insert(0, repoSpese.getSpese(idSpese))
                    CboSpese.DataSource = lista
                    repoSpese = Nothing
                    SetDropDownValueSpese(CboSpese, idSpese)
                End If
                SetDropDownValuePair(CboIvaSpese, TryParse(dr("IdIvaSpese"), 0))

                txt_importoSpese.Text = EuroOut(tryparseDecimal(dr("ImportoSpese"), Decimal.Zero), 2)
                regimeFiscaleOrdine = TryParse(dr("IdRegime"), 0) 'Carica il regime fiscale

                ' Any regime id above 0 shows the checkbox checked and locked, labelled with that
                ' regime's EtichettaRegime while the regime still exists.
                If regimeFiscaleOrdine > 0 Then
                    ' The checkbox is shown, checked and disabled, so the saved regime cannot be
                    ' toggled from here.
                    Chk_RegimeMinimi.Visible = True
                    Chk_RegimeMinimi.Checked = True
                    Chk_RegimeMinimi.Enabled = False
                    Using dbContext As New GSDataModel

                        Dim regime = dbContext.Bas_Regimi.FirstOrDefault(Function(c) c.IdRegime = regimeFiscaleOrdine)
                        If regime IsNot Nothing Then Chk_RegimeMinimi.Text = TryParse(regime.EtichettaRegime, "")
                    End Using

                Else
                    Chk_RegimeMinimi.Visible = False
                    Chk_RegimeMinimi.Checked = False
                End If

                Chk_BolloVirtuale.Checked = (TryParse(dr("FlgBolloVirtuale"), 0) = 1)

                ' Detached so that selecting the saved withholding here does not run
                ' Cbo_Ritenuta_SelectedIndexChanged. It is reattached below whether or not
                ' FlgRitAcconto is 1.
                RemoveHandler Cbo_Ritenuta.SelectedIndexChanged, AddressOf Cbo_Ritenuta_SelectedIndexChanged


                If TryParse(dr("FlgRitAcconto"), 0) = 1 Then
                    pnl_ritenutadacconto.Visible = True
                    chkRitenuta.Checked = True

                    ' The taxable base is shown with 4 decimals, while the withholding total uses
                    ' 2.
                    txtImponibileRitenuta.Text = EuroOut(tryparseDecimal(dr("ImponibileRitenuta"), Decimal.Zero), 4)
                    txt_ritenuta.Text = EuroOut(tryparseDecimal(dr("TotaleRitenuta"), Decimal.Zero), 2)
                    SetDropDownValueRitenuteAcconto(Cbo_Ritenuta, TryParse(dr("IdRitenuta"), 0))

                End If

                AddHandler Cbo_Ritenuta.SelectedIndexChanged, AddressOf Cbo_Ritenuta_SelectedIndexChanged

                'visualizzazione documenti
                dtpData.Value = TryParse(dr("dataOrdine"), New Date(1900, 1, 1))
                txtNumeroFattura.Text = TryParse(dr("Numero"), "")
                txtNote.Text = TryParse(dr("Note"), "")
                txtTotaleFattura.Text = EuroOut(tryparseDecimal(dr("totale"), Decimal.Zero), "2")
                TxtTotaleDovuto.Text = EuroOut(tryparseDecimal(dr("Dovuto"), Decimal.Zero), "2")
                txtTotaleIva.Text = EuroOut(tryparseDecimal(dr("imposta"), Decimal.Zero), "2")
                txtTotaleImponibile.Text = EuroOut(tryparseDecimal(dr("imponibile"), Decimal.Zero), "2")


                ' Detached for the same reason as Cbo_Ritenuta: setting Checked below must not run
                ' ckbContributiAbilita_CheckedChanged.
                RemoveHandler ckbContributiAbilita.CheckedChanged, AddressOf ckbContributiAbilita_CheckedChanged

                ' Saved contributions are shown only when amount and rate are both above 0 and the
                ' description is not empty. Otherwise the defaults come from settings.
                If tryparseDecimal(dr("ContributiImporto"), Decimal.Zero) > 0 And tryparseDecimal(dr("ContributiVal"), Decimal.Zero) > 0 And TryParse(dr("ContributiDes"), "") <> "" Then


                    ckbContributiAbilita.Visible = True
                    txtContributiDes.Visible = True

                    txtContributiImporto.Visible = True
                    Txt_ContributiTotale.Visible = True
                    CboIvaContributi.Visible = True
                    txtContributiVal.Visible = True

                    SetDropDownValuePair(CboIvaContributi, TryParse(dr("IdIvaContributi"), 0))
                    txtContributiDes.Text = TryParse(dr("ContributiDes"), "")
                    txtContributiImporto.Text = EuroOut(tryparseDecimal(dr("ContributiImporto"), Decimal.Zero), "2")
                    Txt_ContributiTotale.Text = EuroOut(tryparseDecimal(dr("ContributiTotale"), Decimal.Zero), "2")
                    txtContributiVal.Text = EuroOut(tryparseDecimal(dr("ContributiVal"), Decimal.Zero), "2")


                    ckbContributiAbilita.Checked = True
                Else


                    Dim settingContributiAbilita As New Setting(System.Enum.GetName(GetType(TipologiaSetting), TipologiaSetting.ContributiAbilita))
                    Dim settingContributiDes As New Setting(System.Enum.GetName(GetType(TipologiaSetting), TipologiaSetting.ContributiDes))
                    Dim settingContributiVal As New Setting(System.Enum.GetName(GetType(TipologiaSetting), TipologiaSetting.ContributiVal))

                    ' Uses tipologia and IdSottoTipoFattura as they were before this row is read,
                    ' since both are reassigned from the row only further down. Convert.ToBoolean
                    ' throws on a setting value that is not a boolean text, and that exception
                    ' reaches the caller.
                    If Convert.ToBoolean(settingContributiAbilita.getValore) And tipologia <> TipoFattura.DDT And IdSottoTipoFattura <> IdSottotipo.Accompagnatoria Then
                        ckbContributiAbilita.Visible = True
                        txtContributiDes.Visible = True
                        txtContributiImporto.Visible = True
                        txtContributiVal.Visible = True
                        Txt_ContributiTotale.Visible = True
                        CboIvaContributi.Visible = True

                        txtContributiDes.Text = TryParse(settingContributiDes.getValore, "")
                        txtContributiVal.Text = EuroOut(settingContributiVal.getValore, 2)

                    Else
                        ckbContributiAbilita.Visible = False
                        txtContributiDes.Visible = False
                        txtContributiImporto.Visible = False
                        txtContributiVal.Visible = False
                        Txt_ContributiTotale.Visible = False
                        CboIvaContributi.Visible = False

                        txtContributiDes.Text = ""
                        txtContributiImporto.Text = ""
                        Txt_ContributiTotale.Text = ""
                        txtContributiVal.Text = ""
                    End If

                    ' In both settings branches the checkbox stays unchecked, so defaults are only
                    ' proposed, not applied.
                    ckbContributiAbilita.Checked = False

                End If

                AddHandler ckbContributiAbilita.CheckedChanged, AddressOf ckbContributiAbilita_CheckedChanged

                ' Called directly to rebind the address lists, apply the customer's listino and
                ' reload the customer's documents. Because this can overwrite cboListino, the
                ' saved listino is selected only afterwards.
                cboCliente_SelectedIndexChanged(Nothing, Nothing)
                If Not Duplica Then
                    ' The address handlers are called explicitly so the address text boxes show
                    ' the restored ids. When duplicating, the addresses stay as the customer
                    ' handler left them.
                    SetDropDownValuePair(cboIndirizzoDestinazione, TryParse(dr("IdIndirizzoSpedizione"), 0))
                    cboIndirizzoDestinazione_SelectedIndexChanged(Nothing, Nothing)
                    SetDropDownValuePair(cboIndirizzoFatturazione, TryParse(dr("IdIndirizzoFatturazione"), 0))
                    cboIndirizzoFatturazione_SelectedIndexChanged(Nothing, Nothing)

                End If

                SetDropDownValuePair(cboListino, TryParse(dr("idListino"), 0))
                SetDropDownValuePair(CboValuta, TryParse(dr("idValuta"), 0))

                ' From here on, tipologia and IdSottoTipoFattura reflect the saved document, and
                ' the DDT and OrdineCliente branches below rely on that.
                tipologia = TryParse(dr("tipologia"), 0)
                IdSottoTipoFattura = CByte(TryParse(dr("IdSTFattura"), 0))

                ' Shipping fields are restored only when IBSpedizione is set. A missing start date
                ' becomes 1900-01-01 01:01:01.
                If IBSpedizione Then
                    txtPesoLordo.Text = EuroOut(tryparseDecimal(dr("peso"), Decimal.Zero), "2")
                    txtPesoNetto.Text = EuroOut(tryparseDecimal(dr("pesoNetto"), Decimal.Zero), "2")
                    txtAnnotazioni.Text = TryParse(dr("Annotazioni"), "")
                    txtColli.Text = TryParse(dr("colli"), "")

                    SetDropDownValuePair(cboVettore, TryParse(dr("idVettore"), 0))
                    SetDropDownValuePair(cboCausaleTrasp, TryParse(dr("IdCauTras"), 0))
                    SetDropDownValuePair(CboPorto, TryParse(dr("IdPorto"), 0))
                    SetDropDownValuePair(CboIncaricato, TryParse(dr("IdIncTras"), 0))
                    SetDropDownValuePair(CboAspetto, TryParse(dr("IdApsBeni"), 0))

                    dtSpedizione.Value = TryParse(dr("DataOraIniTrasp"), New Date(1900, 1, 1, 1, 1, 1))
                End If
                If tipologia = TipoFattura.DDT Then
                    SetDropDownValuePair(cboTipoDocTrasporto, TryParse(dr("IdTipoDDT"), 0))
                End If

                If tipologia = TipoFattura.OrdineCliente Then
                    SetDropDownValuePairs(CboStatoOrdine, CByte(TryParse(dr("IdStatoOrdine"), 0)))
                    ' The order state is locked when ExistsDoc is 1.
                    CboStatoOrdine.Enabled = Not (TryParse(dr("ExistsDoc"), 0) = 1)
                End If

                RefreshSaldipagamento()

                ' Stores the loaded year and number. GeneraNumeroFattura uses them to restore the
                ' original number when the date returns to that year.
                YearFattura = dtpData.Value.Year
                PrgFattura = TryParse(txtNumeroFattura.Text, 0)

                ' OtherFields text is passed to _UsrVetro only for the Vetro activity type.
                If Utility.TipologiaAttivita = PrivateModels.Enum.TipologiaAttivita.Vetro.ToString Then
                    _UsrVetro.GetSetValue = TryParse(dr("OtherFields"), "")
                End If

            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while loading. When the date's year differs from YearFattura, it asks
    ''' RepoOrdini for a new progressive for the type, year, selected series and NCF flag. Otherwise
    ''' it puts back PrgFattura. Example: loaded in year Y as number 15, moved to Y+1 it gets a new
    ''' progressive, and moved back to Y it shows 15 again.
    ''' </summary>
    Private Sub GeneraNumeroFattura()
        If loading Then Exit Sub

        If dtpData.Value.Year <> YearFattura Then
            Dim repoOrdini As New RepoOrdini
            txtNumeroFattura.Text = repoOrdini.getNewProgressivo(tipologia, dtpData.Value.Year, TryParse(cboNumerazione.SelectedValue, 0), NumeraSeparatamenteNCF)
            repoOrdini = Nothing
        Else
            txtNumeroFattura.Text = PrgFattura
        End If

    End Sub

    ''' <summary>
    ''' A Carico document gets the load movements and their default, and every other type gets the
    ''' unload movements and their default.
    ''' </summary>
    Public Sub LoadCausali()
        CboCausale.DisplayMember = "Value"
        CboCausale.ValueMember = "Key"
        Dim repoTmm As New RepoTipoMovimentiMagazzino
        If tipologia = TipoFattura.Carico Then
            CboCausale.DataSource = repoTmm.ListaMovCarico
            SetDropDownValuePair(CboCausale, repoTmm.MovCaricoPredefinito)
        Else
            CboCausale.DataSource = repoTmm.ListaMovScarico
            SetDropDownValuePair(CboCausale, repoTmm.MovScaricoPredefinito)
        End If
        repoTmm = Nothing
    End Sub

    ''' <summary>
    ''' Also called directly from LoadDatiFattura with Nothing arguments, so it uses neither sender
    ''' nor e. Errors are shown, not rethrown.
    ''' </summary>
    Private Sub cboCliente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCliente.SelectedIndexChanged
        Try
            cboCliente.DisplayMember = "Value"
            cboCliente.ValueMember = "Key"

            cboIndirizzoFatturazione.DisplayMember = "Value"
            cboIndirizzoFatturazione.ValueMember = "Key"

            cboIndirizzoDestinazione.DisplayMember = "Value"
            cboIndirizzoDestinazione.ValueMember = "Key"
            idSelCliente = TryParse(cboCliente.SelectedValue, 0)
            Dim repoClienti As New RepoClienti
            ' Address kind 1 fills the billing list and kind 2 the destination list, both for the
            ' selected customer id.
            cboIndirizzoFatturazione.DataSource = repoClienti.ListaIndirizziClienti(idSelCliente, 1, True)
            cboIndirizzoDestinazione.DataSource = repoClienti.ListaIndirizziClienti(idSelCliente, 2, True)
            ' A list with exactly two entries gets index 1 selected automatically. Any other count
            ' leaves the selection as binding set it.
            If cboIndirizzoFatturazione.Items.Count = 2 Then cboIndirizzoFatturazione.SelectedIndex = 1
            If cboIndirizzoDestinazione.Items.Count = 2 Then cboIndirizzoDestinazione.SelectedIndex = 1
            repoClienti = Nothing

            ' The customer's proposed listino is applied only for a real customer id. With 0,
            ' cboListino is left untouched.
            If idSelCliente > 0 Then

                'Carico il listino proposto per il cliente
                Dim cliente = Me._BllClienti.Get(idSelCliente)
                SetDropDownValuePair(cboListino, SupportUtility.Utilities.TryParse(cliente.idListino, 0))
            End If
            ' Always refills the customer documents, which also resets the product list as
            ' described in LoadDocumentiCliente.
            LoadDocumentiCliente()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' An id of 0 or an unknown address clears the text. Stored text has literal "char(10)"
    ''' markers, which are turned into CRLF line breaks.
    ''' </summary>
    Private Sub cboIndirizzoDestinazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIndirizzoDestinazione.SelectedIndexChanged
        Try
            Dim p As Long = TryParse(cboIndirizzoDestinazione.SelectedValue, 0)
            If p = 0 Then
                txtIndirizzoDestinazione.Text = ""
            Else
                Dim i As IndirizziDocumenti = New RepoClienti().getIndirizzo(p)
                If i Is Nothing Then
                    txtIndirizzoDestinazione.Text = ""
                Else
                    txtIndirizzoDestinazione.Text = i.IndirizzoSpedizioni.Replace("char(10)", vbCrLf)
                End If
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as the destination handler, but reads the billing text IndirizzoFatturazioni.
    ''' </summary>
    Private Sub cboIndirizzoFatturazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIndirizzoFatturazione.SelectedIndexChanged
        Try
            Dim p As Long = TryParse(cboIndirizzoFatturazione.SelectedValue, 0)
            If p = 0 Then
                txtIndirizzoFatturazione.Text = ""
            Else
                Dim i As IndirizziDocumenti = New RepoClienti().getIndirizzo(p)
                If i Is Nothing Then
                    txtIndirizzoFatturazione.Text = ""
                Else
                    txtIndirizzoFatturazione.Text = i.IndirizzoFatturazioni.Replace("char(10)", vbCrLf)
                End If
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

End Class
