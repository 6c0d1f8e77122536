' Saves the document being edited on this form to the database. It reads every header value from
' the form's controls, then opens a serializable transaction and follows one of two paths. When
' idOrdine is above zero it updates the stored Ordine, its rows, stock movements, reservations,
' payments and links, and applies the deletions queued in the form-level lists. Otherwise it
' inserts a new Ordine and all its children and sets idOrdine to the new key. After the commit it
' clears the deletion lists, sets salvato and reloads the grids of the other list forms.
Imports System.Data.Entity
Imports System.Data.Entity.Core.Objects
Imports System.Drawing.Printing
Imports GestionaleSempliceDataModels
Imports SupportUtility
Imports GestionaleSempliceDataModels.PrivateModels.Enum
Imports System.Linq.Expressions
Imports System.Data.Entity.Validation
Imports System.IO.File
Imports System.Security.Permissions
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports GestionaleSemplice.GsGridCommonFunctions

Partial Public Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Save"

    ''' <summary>
    ''' Returns False when validation fails or when the user declines a conflicting number on an
    ''' existing document. Returns True after a successful commit. Database errors roll the
    ''' transaction back and are rethrown. IBStampa only decides whether this form's payment and
    ''' detail grids are reloaded after the save.
    ''' </summary>
    Private Function SalvaModifiche(ByVal IBStampa As Boolean) As Object


        ' Mandatory-field validation runs before any control is parsed or any connection is
        ' opened, so a rejected document leaves the database untouched.
        If Not DatiObbligatoriFattura() Then
            ' salvato is the form-level flag that callers read; it is forced to False on every
            ' early exit.
            salvato = False
            Return False
        End If
        ' IBPagamenti gates both this payment check and the payment-writing loops further down, so
        ' payment rows are written only when they have also been validated.
        If IBPagamenti Then
            ' A failed payment check aborts the save the same way as missing mandatory data.
            If Not ControllaPagamenti() Then
                salvato = False
                Return False
            End If
        End If
        'eseguo
        Try
            'Totale Dovuto
            Dim ImportoDaSaldare As Decimal = Utility.tryparseDecimal(lblDaSaldare.Text, 0)
            'cliente
            Dim idCliente As Integer = Utility.TryParse(cboCliente.SelectedValue, 0)
            '------ indirizzo fatturazione
            Dim idIndFat As Integer = Utility.TryParse(cboIndirizzoFatturazione.SelectedValue, 0)
            '------ indirizzo destinazione
            Dim idIndSped As Integer = Utility.TryParse(cboIndirizzoDestinazione.SelectedValue, 0)
            '------ Data
            Dim ModelDataFattura As New DateTime(dtpData.Value.Year, dtpData.Value.Month, dtpData.Value.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second)
            '------ recupero il numero documento
            Dim NumDoc As Integer = Utility.TryParse(txtNumeroFattura.Text, 0)
            '------ recupero la numerazione impostata
            Dim Numerazione As Int16 = Utility.TryParse(cboNumerazione.SelectedValue, 0)
            '------ listino
            Dim listino As Int16 = Utility.TryParse(cboListino.SelectedValue, 0)
            '--valuta---
            Dim Valuta As Int16 = Utility.TryParse(cboValuta.SelectedValue, 0)
            '------ spese
            Dim ImportoSpese As Decimal = Utility.tryparseDecimal(txt_importoSpese.Text, 0)
            ' -1 rather than 0 is the fallback here because the write maps only -1 to NULL. A VAT
            ' entry whose key is 0 is therefore still stored.
            Dim IdIvaSpese As Integer = Utility.TryParse(CboIvaSpese.SelectedValue, -1)
            ' 0 means no expense type selected and is written as NULL.
            Dim IdSpese As Int16 = Utility.TryParse(CboSpese.SelectedValue, 0)
            '------ pagamenti
            Dim ImportoSaldato As Decimal = Utility.tryparseDecimal(lblSaldato.Text, 0)
            '------ importi
            Dim Imponibile As Decimal = Utility.tryparseDecimal(txtTotaleImponibile.Text, 0)
            ' The tax, taxable and grand totals are taken from the text boxes as displayed. They
            ' are not recomputed from the grid rows here, so they must already be up to date when
            ' this method runs.
            Dim Imposta As Decimal = Utility.tryparseDecimal(txtTotaleIva.Text, 0)
            ' An empty or unreadable total falls back to 0 and is stored as 0, not NULL.
            Dim ToTaleFattura As Decimal = Utility.tryparseDecimal(txtTotaleFattura.Text, 0)

            'salvo il totale dovuto
            Dim ModelTotaleDovuto As Decimal = Utility.tryparseDecimal(TxtTotaleDovuto.Text, 0)
            'Parte Riservata contributi

            Dim ModelContributiVal As Decimal
            ' The contribution values are declared without initializers because both branches of
            ' the checkbox test below assign all five.
            Dim ModelContributiDes As String
            Dim ModelContributiImporto As Decimal
            Dim ModelContributiTotale As Decimal
            Dim ModelIdIvaContributi As Integer

            ' The contribution fields are read only while the checkbox is ticked. Values left in
            ' disabled text boxes are therefore never persisted.
            If ckbContributiAbilita.Checked = True Then
                ' The rate, amount and total are parsed separately and none is derived from the
                ' others here.
                ModelContributiVal = Utility.tryparseDecimal(txtContributiVal.Text, 0)
                ModelContributiDes = Utility.TryParse(txtContributiDes.Text, "")
                ModelContributiImporto = Utility.tryparseDecimal(txtContributiImporto.Text, 0)
                ModelContributiTotale = Utility.tryparseDecimal(Txt_ContributiTotale.Text, 0)
                ' -1 is the no-VAT marker, turned into NULL when the document is written.
                ModelIdIvaContributi = Utility.TryParse(CboIvaContributi.SelectedValue, -1)
            Else
                ModelContributiVal = 0
                ' The description is stored as NULL, not an empty string, when contributions are
                ' off.
                ModelContributiDes = Nothing
                ModelContributiImporto = 0
                ModelContributiTotale = 0
                ' -1 makes IdIvaContributi NULL when contributions are off, as it does when
                ' they are on with no VAT rate selected.
                ModelIdIvaContributi = -1
            End If
            ' These four values are constants written into the sconto, scontoprodotti, spedizione
            ' and spedizionedocumentata columns on both save paths. They do not depend on any
            ' control.
            Dim Spese As Integer = 0
            Dim SpeseDocumentate As Boolean = False
            Dim Sconto As Integer = 0
            Dim ScontoProdotti As Integer = 0
            ' Annotazioni is read unconditionally, but it is written only when IBSpedizione is
            ' set.
            Dim Annotazioni As String = Utility.TryParse(txtAnnotazioni.Text, "")
            ' The regime id is read from the setting with key ABIREGCONMIN. It is used only when
            ' inserting a new document with the regime checkbox ticked.
            Dim IdRegimeMin As Byte = Utility.TryParse(New Setting("ABIREGCONMIN").getValore(), 0)
            ' IIf returns Object, and the result is narrowed to Byte, giving 1 or 0.
            Dim FlgBolloVirtuale As Byte = IIf(Chk_BolloVirtuale.Checked, 1, 0)
            'Ritenuta d Acconto
            Dim FlgRitAcconto As Byte = IIf(chkRitenuta.Checked, 1, 0)
            ' These stay 0 unless withholding is enabled. A 0 ritenuta id is then written as NULL.
            Dim ModelImponibileRitenuta As Decimal = 0
            Dim ModelTotaleRitenuta As Decimal = 0
            Dim ModelIdRitenuta As Byte = 0

            ' The Byte flag is used as a Boolean here, so any nonzero value enables the
            ' withholding branch.
            If FlgRitAcconto Then
                ModelImponibileRitenuta = Utility.tryparseDecimal(txtImponibileRitenuta.Text, 0)
                ModelTotaleRitenuta = Utility.tryparseDecimal(txt_ritenuta.Text, 0)
                ' The withholding type comes from the combo's selected value. An empty selection
                ' falls back to 0.
                ModelIdRitenuta = Utility.TryParse(Cbo_Ritenuta.SelectedValue, 0)

            End If
            ' Every transport id starts at 0, which the writes turn into NULL, so a save without
            ' shipping data links no carrier, reason, port, appearance or agent.
            Dim IdVettore As Integer = 0
            Dim IdTipoDocTrasporto As Int16 = 0
            Dim IdCauTrasp As Int16 = 0
            Dim IdPorto As Int16 = 0
            Dim IdAspetto As Int16 = 0
            Dim IdIncaricato As Int16 = 0
            Dim peso As Decimal = 0
            Dim pesoNetto As Decimal = 0
            Dim Colli As Integer = 0

            ' DataTrasporto is assigned only inside the shipping branch, and it is read only
            ' inside matching IBSpedizione branches.
            Dim DataTrasporto As Date
            If IBSpedizione Then
                ' Unlike the document date, which combines the picker's day with the current clock
                ' time, the transport timestamp keeps the picker's own hour, minute and second.
                DataTrasporto = New DateTime(dtSpedizione.Value.Year, dtSpedizione.Value.Month, dtSpedizione.Value.Day, dtSpedizione.Value.Hour, dtSpedizione.Value.Minute, dtSpedizione.Value.Second)
                IdVettore = Utility.TryParse(cboVettore.SelectedValue, 0)
                IdCauTrasp = Utility.TryParse(cboCausaleTrasp.SelectedValue, 0)
                IdAspetto = Utility.TryParse(CboAspetto.SelectedValue, 0)
                IdIncaricato = Utility.TryParse(CboIncaricato.SelectedValue, 0)
                IdPorto = Utility.TryParse(CboPorto.SelectedValue, 0)
                peso = Utility.tryparseDecimal(txtPesoLordo.Text, 0)
                pesoNetto = Utility.tryparseDecimal(txtPesoNetto.Text, 0)
                ' Colli is parsed as an integer, so text that is not a whole number falls back to
                ' 0.
                Colli = Utility.TryParse(txtColli.Text, 0)
            End If
            ' The transport document type is read only for DOCUMENTO_TRASPORTO documents, and only
            ' while its panel is visible. Every other document stores NULL.
            If tipologia = EnumTipologieDocumenti.DOCUMENTO_TRASPORTO Then
                If pnl_tipodoctrasporto.Visible Then
                    IdTipoDocTrasporto = Utility.TryParse(cboTipoDocTrasporto.SelectedValue, 0)
                End If
            End If
            ' An empty note is written as NULL rather than as an empty string.
            Dim Note As Object = IIf(Not txtNote.Text = "", txtNote.Text, Nothing)
            Dim OtherFields As String = ""

            ' The extra field string is filled only when the configured activity type matches the
            ' Vetreria enum name. Otherwise an empty string is stored, which overwrites any
            ' previous value on an existing document.
            If Utility.TipologiaAttivita = PrivateModels.Enum.TipologiaAttivita.Vetreria.ToString Then
                OtherFields = _UsrVetro.GetSetValue 'Rispetto al DB salvo nella forma      nRighe;Luce<br>LargezzaMontante<LarghezzaTraverso<br>LargezzaMontante<LarghezzaTraverso<br>
            End If

            ' -1 means that no stock movement is created or updated for any row. Only the
            ' tipologia cases below that copy the causal combo's value enable movements.
            Dim ModelIdCausaleMovMagazzino As Integer = -1
            ' ModelSegno is the sign stamped on every movement of this save. It stays False unless
            ' a case sets it to True.
            Dim ModelSegno As Boolean

            ' ModelIdProdOrdine holds the key of the row just saved inside the row loop.
            ' Reservations and movements use it to find or link their records.
            Dim ModelIdProdOrdine As Integer = 0
            ' The order state stays 0 unless a case below sets it. On insert, 0 is written as
            ' NULL. On update, the value is written only while the state panel is visible.
            Dim statoOrdineModel As Byte = 0
            ' The causal's display text is copied into each movement's causale field, alongside
            ' the id from the same combo.
            Dim Causale As String = CboCausale.Text
            ' Each document type fixes the movement sign and whether movements are made at all.
            ' Type 2 produces movements with sign True. Types 1, 6 and 10 produce them with sign
            ' False. Types 3 and 4 and any value not listed leave the -1 default, so no movements
            ' are written.
            Select Case tipologia
                Case 1
                    ' For a document of the Differita subtype, the causal stays -1, so no row
                    ' produces a stock movement.
                    If IdSottoTipoFattura <> IdSottotipo.Differita Then
                        ModelSegno = False
                        ModelIdCausaleMovMagazzino = CboCausale.SelectedValue
                    End If
                    ' A new document of the Acconto subtype starts with state 2. Saving an
                    ' existing one does not change its state through this line.
                    If IdSottoTipoFattura = IdSottotipo.Acconto And idOrdine = 0 Then statoOrdineModel = 2
                Case 2
                    ModelSegno = True
                    ModelIdCausaleMovMagazzino = CboCausale.SelectedValue
                Case 3
                Case 4
                Case 6
                    ModelSegno = False
                    ModelIdCausaleMovMagazzino = CboCausale.SelectedValue
                    ' As with the Acconto case, the initial state 2 applies only when the document
                    ' has not been saved yet.
                    If idOrdine = 0 Then statoOrdineModel = 2
                Case 7
                    ' For type 7 the state comes from the selected item's Key in the state combo,
                    ' rather than from SelectedValue.
                    statoOrdineModel = CType(Me.CboStatoOrdine.SelectedItem, JalleNor.KeyPairValues(Of Byte)).Key
                Case 10
                    ModelSegno = False
                    ' Type 10 behaves like type 6 for movements but sets no initial state.
                    ModelIdCausaleMovMagazzino = CboCausale.SelectedValue
            End Select


            ' These lists collect new entities during the row loops. They are added in bulk just
            ' before the final SaveChanges, so all of them are written in a single save.
            Dim ListaDelMovimenti As New List(Of MovimentoMagazzino)
            Dim ListaDelProdottiImpegnati As New List(Of Dat_ProdottiImpegnati)
            ' Only payments new to the database go into this list. Existing payments are edited in
            ' place on their tracked entities.
            Dim ListaDelPagamentiSalvati As New List(Of Pagamento)
            ' The id is kept so the insert branch can restore it if the transaction fails after
            ' idOrdine has been replaced by the new key.
            Dim IdOrdineOld As Integer = idOrdine
            ' The repository is used only to look up each product row's unit of measure.
            Dim RepoProdotti As New RepoProdotti

            ' The counter becomes each row's NumeroRiga. Rows are numbered from 1 in the grid's
            ' current order and renumbered on every save. A Byte holds at most 255.
            Dim nRighe As Byte = 0
            ' A positive idOrdine means the document already exists and is updated in place. Zero
            ' or less means a new document is inserted.
            If idOrdine > 0 Then

                Using model11 As New GSDataModel
                    ' The serializable transaction spans the number validation and every write,
                    ' including the SaveChanges calls inside the row loop, so a rollback undoes
                    ' them all.
                    Using Ordine = model11.Database.BeginTransaction(IsolationLevel.Serializable)
                        Try
                            'per evtare del SanPietro devo verificare me stesso se il progressivo scelto è coerente
                            If Not RepoOrdini.ValidaProgressivo(model11, NumDoc, idOrdine, tipologia, ModelDataFattura, Numerazione, NumeraSeparatamenteNCF) Then
                                ' The user may accept a duplicate or out-of-sequence number and
                                ' continue. The warning does not block the save.
                                Dim RISULTATO As DialogResult = MessageBox.Show("Attenzione!" & vbNewLine & "il progressivo del documento è già presente oppure il binomio inserito (data/progressivo) non è coerente con i documenti già presenti." & vbNewLine & "Sei sicuro di voler continuare?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                                If RISULTATO = DialogResult.No Then
                                    ' Declining rolls back before anything has been written and
                                    ' returns False, leaving salvato unchanged.
                                    Ordine.Rollback()
                                    Return False
                                End If
                            End If


                            ' The document is loaded through the same context. Its rows, movements
                            ' and payments are then reached through its navigation collections,
                            ' and every change is saved by SaveChanges.
                            Dim DocTosave As Ordine = model11.Ordine.FirstOrDefault(Function(c) c.idOrdine = Me.idOrdine)

                            DocTosave.tipologia = tipologia
                            ' IIf evaluates both branches, so CByte always runs. A subtype of 0 is
                            ' stored as NULL.
                            DocTosave.IdSTFattura = IIf(IdSottoTipoFattura = 0, Nothing, CByte(IdSottoTipoFattura))
                            DocTosave.dataOrdine = ModelDataFattura
                            DocTosave.numero = NumDoc
                            ' Protocollo joins the number to the numbering combo's display text.
                            ' For example, number 12 with numbering text "/A" gives "12/A".
                            DocTosave.Protocollo = NumDoc.ToString & cboNumerazione.Text
                            ' A numbering id of 0 means none is selected and is written as NULL.
                            ' The same 0-to-NULL rule applies to the address, price list,
                            ' currency, expense and transport ids below.
                            DocTosave.IdNumDoc = IIf(Numerazione = 0, Nothing, Numerazione)
                            DocTosave.imponibile = Imponibile
                            DocTosave.imposta = Imposta
                            DocTosave.totale = ToTaleFattura
                            'Salvo gli elementi dei contributi
                            DocTosave.ContributiDes = ModelContributiDes
                            ' When contributions are off, these columns are overwritten with zeros
                            ' and NULLs rather than kept.
                            DocTosave.ContributiVal = ModelContributiVal
                            DocTosave.ContributiImporto = ModelContributiImporto
                            DocTosave.ContributiTotale = ModelContributiTotale
                            ' Only -1 becomes NULL. This matches the fallback used when the VAT
                            ' combo has no selection.
                            DocTosave.IdIvaContributi = IIf(ModelIdIvaContributi = -1, Nothing, ModelIdIvaContributi)
                            ' These are the constant zeros and False prepared earlier, written on
                            ' every update.
                            DocTosave.sconto = ScontoProdotti
                            DocTosave.scontoprodotti = Sconto
                            DocTosave.spedizione = Spese
                            DocTosave.spedizionedocumentata = SpeseDocumentate
                            ' The client is written as parsed, with no 0-to-NULL mapping.
                            DocTosave.idCliente = idCliente
                            DocTosave.idIndirizzoFatturazione = IIf(idIndFat = 0, Nothing, idIndFat)
                            DocTosave.idIndirizzoSpedizione = IIf(idIndSped = 0, Nothing, idIndSped)
                            DocTosave.idListino = IIf(listino = 0, Nothing, listino)
                            DocTosave.IdValuta = IIf(Valuta = 0, Nothing, Valuta)
                            DocTosave.note = Note
                            'salvo le spese
                            DocTosave.ImportoSpese = ImportoSpese
                            ' Same -1 convention as for the contribution VAT.
                            DocTosave.IdIvaSpese = IIf(IdIvaSpese = -1, Nothing, IdIvaSpese)
                            DocTosave.IdSpese = IIf(IdSpese = 0, Nothing, IdSpese)
                            ''dati pagamento
                            DocTosave.ImportoDaSaldare = ImportoDaSaldare
                            ' The due and paid amounts come from the payment summary labels, not
                            ' from a sum of the payment grid.
                            DocTosave.ImportoSaldato = ImportoSaldato
                            'trasporto
                            DocTosave.IdTipoDDT = IIf(IdTipoDocTrasporto = 0, Nothing, IdTipoDocTrasporto)
                            'ritenuta
                            DocTosave.FlgRitAcconto = FlgRitAcconto
                            ' A ritenuta id of 0, which is also the value when withholding is off,
                            ' is written as NULL.
                            DocTosave.IdRitenuta = IIf(ModelIdRitenuta = 0, Nothing, ModelIdRitenuta)
                            DocTosave.ImponibileRitenuta = ModelImponibileRitenuta
                            DocTosave.TotaleRitenuta = ModelTotaleRitenuta
                            'total dovuto
                            DocTosave.Dovuto = ModelTotaleDovuto

                            ' Written on every update, so for any other activity type an existing
                            ' value is replaced by an empty string.
                            DocTosave.OtherFields = OtherFields
                            DocTosave.FlgBolloVirtuale = FlgBolloVirtuale

                            ' When the state panel is hidden, the stored state of an existing
                            ' document is left unchanged.
                            If Pnl_StatoOrdine.Visible Then
                                DocTosave.IdStatoOrdine = statoOrdineModel
                            End If

                            'salvo gli elementi legati o open trasporto
                            If IBSpedizione Then
                                ' With shipping disabled, none of the transport fields are
                                ' assigned. An existing document keeps the transport data it
                                ' already had.
                                DocTosave.DataOraIniTrasp = DataTrasporto
                                DocTosave.peso = peso
                                DocTosave.pesoNetto = pesoNetto
                                DocTosave.Annotazioni = Annotazioni
                                DocTosave.colli = Colli
                                DocTosave.idVettore = IIf(IdVettore = 0, Nothing, IdVettore)
                                DocTosave.IdCauTras = IIf(IdCauTrasp = 0, Nothing, IdCauTrasp)
                                DocTosave.IdPorto = IIf(IdPorto = 0, Nothing, IdPorto)
                                DocTosave.IdApsBeni = IIf(IdAspetto = 0, Nothing, IdAspetto)
                                DocTosave.IdIncTras = IIf(IdIncaricato = 0, Nothing, IdIncaricato)
                            End If


                            'elimino tutte le associazioni col documento di trasporto che non ci sono più
                            'imposto a cancellato anche l'ordine
                            For Each IdDDT In ListaDelDDT
                                ' ListaDelDDT holds transport documents unlinked on the form. Each
                                ' one still in the database gets state 3, and its association row
                                ' with this document is removed.
                                Dim Ddt As Ordine = model11.Ordine.FirstOrDefault(Function(c As Ordine) c.idOrdine = IdDDT)
                                If Ddt IsNot Nothing Then
                                    Ddt.IdStatoOrdine = 3
                                    ' The entity is marked Modified explicitly, so the whole
                                    ' record is written on the next SaveChanges.
                                    model11.Entry(Ddt).State = EntityState.Modified
                                    ' The association is matched on both keys, so only the link
                                    ' between this document and that transport document is
                                    ' removed.
                                    model11.Ass_DDT_Fatture.Remove(model11.Ass_DDT_Fatture.FirstOrDefault(Function(c) c.IdDDT = IdDDT AndAlso c.IdFattura = Me.idOrdine))
                                End If
                            Next

                            ' Rows are processed in grid order, and each row is saved on its own
                            ' so its database key exists before reservations and movements refer
                            ' to it.
                            For Each riga As DataGridViewRow In dgrProdotti.Rows
                                nRighe += 1

                                ' Column 0 holds the stored row key. It is 0 for rows added on the
                                ' form since the last load, which makes them inserts below.
                                Dim IdProdOrdineRiga As Integer = Utility.TryParse(riga.Cells(0).Value, 0)
                                Dim Descrizione As String = Utility.TryParse(riga.Cells(6).Value, "")
                                ' A missing flag falls back to -1. Only a value of 1 leads to a
                                ' reservation or a stock movement.
                                Dim flgMovMagazzino As Integer = Utility.TryParse(riga.Cells(IndexColFlgMovMagazzino).Value, -1)
                                Dim IdOrdineOriginarioFattAcconto As Long = Utility.TryParse(riga.Cells(IndexOrdineOriginarioFAcconto).Value, 0)
                                Dim IdProdOrdineAttuale As Integer = Utility.TryParse(riga.Cells(IndexProdOrdineAttuale).Value, 0)
                                Dim IdDDTRiga As Long = Utility.TryParse(riga.Cells(IndexColDDT).Value, 0)
                                ' Column 1 is the product id. It is 0 for free-text rows with no
                                ' linked product.
                                Dim ModelId As Long = Utility.TryParse(riga.Cells(1).Value, 0)
                                Dim idTipoRow As Int16 = Utility.TryParse(riga.Cells(IndexColTipoRow).Value, 0)
                                Dim Imponibile1 As Decimal = Utility.tryparseDecimal(riga.Cells(11).Value, 0)
                                ' The raw text is kept next to the parsed number so that an empty
                                ' cell can be stored as NULL. In Visual Basic, Nothing = "" is
                                ' True, so a null cell also counts as empty, while a typed 0 is
                                ' stored as 0.
                                Dim stringImponibile1 As String = riga.Cells(11).Value
                                Dim Lordo As Decimal = Utility.tryparseDecimal(riga.Cells(12).Value, 0)
                                Dim stringLordo As String = riga.Cells(12).Value
                                Dim Prezzo As Decimal = Utility.tryparseDecimal(riga.Cells(8).Value, 0)
                                Dim stringPrezzo As String = riga.Cells(8).Value
                                Dim Qta As Decimal = Utility.tryparseDecimal(riga.Cells(7).Value, 0)
                                Dim stringQta As String = riga.Cells(7).Value
                                Dim Iva As Decimal = Utility.tryparseDecimal(riga.Cells(10).Value, 0)
                                ' -1 marks a row with no VAT id and is written as NULL.
                                Dim IdIva As Integer = Utility.TryParse(riga.Cells(IndexIdIva).Value, -1)
                                Dim stringIva As String = riga.Cells(10).Value
                                Dim Sconto1 As Decimal = Utility.tryparseDecimal(riga.Cells(9).Value, 0)
                                Dim stringSconto As String = riga.Cells(9).Value
                                ' Every row is saved with deductibility 100 and no lot or expiry,
                                ' whatever the grid shows.
                                Dim detraibile As Integer = 100
                                Dim lotto As Object = Nothing
                                Dim scadenza As Object = Nothing

                                Dim unitadimisura As String = ""
                                ' Rows without a product get an empty unit symbol, not NULL.
                                If ModelId > 0 Then
                                    unitadimisura = RepoProdotti.getUnitadiMisura(ModelId)
                                End If
                                Dim Riferimneto As String = Utility.TryParse(riga.Cells(IndexRiferimento).Value, "")
                                'determino il flgRitenuta
                                Dim FlgRichiestaRitenuta As Byte = 0
                                If chkRitenuta.Checked Then
                                    ' With withholding enabled, Tag "1" on the Bitmap in the cell
                                    ' means the row is subject to withholding; a row added in this
                                    ' session has no Bitmap yet and is not.
                                    If riga.Cells(IndexColCheckRitenuta).Value IsNot Nothing AndAlso CType(riga.Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "1" Then
                                        ' This Byte is written as the row's FlgRitAcconto on both
                                        ' insert and update.
                                        FlgRichiestaRitenuta = 1
                                    End If
                                End If

                                'cerco la risorsa se la ho contabilizzata e mi è stata trasformata in doc di trasporto così non la ricontabilizzo
                                Dim ProdottoOrdineDaSalvare As ProdottoOrdine = DocTosave.ProdottoOrdine1.FirstOrDefault(Function(c) c.IdProdOrdine = IdProdOrdineRiga)
                                'se è null allora è da inserire altrimenti aggiorno
                                If ProdottoOrdineDaSalvare Is Nothing Then
                                    ' New rows get the document id and every link column:
                                    ' transport document, row type, down-payment invoice and
                                    ' linked row. These links are written only here, on insert.
                                    ProdottoOrdineDaSalvare = New ProdottoOrdine With {.idOrdine = idOrdine, .idProdotto = IIf(ModelId = 0, Nothing, ModelId), .nome = Descrizione, .riferimento = Riferimneto, .ean = "", .qta = IIf(stringQta = "", Nothing, Qta), .prezzo = IIf(stringPrezzo = "", Nothing, Prezzo), .sconto = IIf(stringSconto = "", Nothing, Sconto1), .raee = 0, .iva = IIf(stringIva = "", Nothing, Iva), .detraibile = detraibile, .lotto = lotto, .scadenza = scadenza, .IdDDT = IIf(IdDDTRiga = 0, Nothing, IdDDTRiga), .IdTipologiaRow = idTipoRow, .Imponibile = IIf(stringImponibile1 = "", Nothing, Imponibile1), .Lordo = IIf(stringLordo = "", Nothing, Lordo), .IdFatturaDacconto = IIf(IdOrdineOriginarioFattAcconto = 0, Nothing, IdOrdineOriginarioFattAcconto), .IdProdOrdineCollegato = IIf(IdProdOrdineAttuale = 0, Nothing, IdProdOrdineAttuale), .SiglaMisura = unitadimisura, .FlgRitAcconto = FlgRichiestaRitenuta, .NumeroRiga = nRighe, .IdIva = IIf(IdIva = -1, Nothing, IdIva)} 'cerco se è presente è la lista del proddoti

                                    ' Adding the row to the context set also ties it to the
                                    ' document through idOrdine. The per-row SaveChanges below
                                    ' then produces its key.
                                    model11.ProdottoOrdine.Add(ProdottoOrdineDaSalvare)
                                Else
                                    ' For an existing row, only the content fields are
                                    ' overwritten. Its transport link, row type, down-payment link
                                    ' and linked-row id keep their stored values.
                                    ProdottoOrdineDaSalvare.idProdotto = IIf(ModelId = 0, Nothing, ModelId)
                                    ProdottoOrdineDaSalvare.nome = Descrizione
                                    ProdottoOrdineDaSalvare.riferimento = Riferimneto
                                    ProdottoOrdineDaSalvare.ean = ""
                                    ProdottoOrdineDaSalvare.qta = IIf(stringQta = "", Nothing, Qta)
                                    ProdottoOrdineDaSalvare.prezzo = IIf(stringPrezzo = "", Nothing, Prezzo)
                                    ProdottoOrdineDaSalvare.sconto = IIf(stringSconto = "", Nothing, Sconto1)
                                    ProdottoOrdineDaSalvare.raee = 0
                                    ProdottoOrdineDaSalvare.iva = IIf(stringIva = "", Nothing, Iva)
                                    ProdottoOrdineDaSalvare.detraibile = detraibile
                                    ProdottoOrdineDaSalvare.lotto = lotto
                                    ProdottoOrdineDaSalvare.scadenza = scadenza
                                    ProdottoOrdineDaSalvare.Imponibile = IIf(stringImponibile1 = "", Nothing, Imponibile1)
                                    ProdottoOrdineDaSalvare.Lordo = IIf(stringLordo = "", Nothing, Lordo)
                                    ProdottoOrdineDaSalvare.SiglaMisura = unitadimisura
                                    ProdottoOrdineDaSalvare.FlgRitAcconto = FlgRichiestaRitenuta
                                    ' NumeroRiga is rewritten from the current grid position, so
                                    ' reordering or deleting rows renumbers the ones that remain.
                                    ProdottoOrdineDaSalvare.NumeroRiga = nRighe
                                    ProdottoOrdineDaSalvare.IdIva = IIf(IdIva = -1, Nothing, IdIva)
                                End If

                                ' Saving here, inside the open transaction, is what gives a new
                                ' row its IdProdOrdine. The reservation and movement lookups just
                                ' below depend on that key.
                                model11.SaveChanges()

                                ' For rows that already existed, this is the same key read from
                                ' column 0.
                                ModelIdProdOrdine = ProdottoOrdineDaSalvare.IdProdOrdine

                                'salvo i prodotti impegnati
                                If tipologia = EnumTipologieDocumenti.ORDINECLIENTE And flgMovMagazzino = 1 Then
                                    ' A customer order's flagged row keeps one reservation keyed
                                    ' by the row id. An existing reservation gets the new
                                    ' quantity, and a missing one is queued for insertion.
                                    Dim ProdImpegnatoToSave As Dat_ProdottiImpegnati = model11.Dat_ProdottiImpegnati.FirstOrDefault(Function(c) c.IdProdOrdine = ModelIdProdOrdine)
                                    If ProdImpegnatoToSave Is Nothing Then
                                        ListaDelProdottiImpegnati.Add(New Dat_ProdottiImpegnati With {.IdProdOrdine = ModelIdProdOrdine, .IdProdotto = ModelId, .IdOrdine = idOrdine, .Qta = Qta})
                                    Else
                                        ProdImpegnatoToSave.Qta = Qta
                                    End If
                                End If


                                'determino se il prodotto andrà ricontabilizzato
                                'a magazzino
                                If flgMovMagazzino = 1 AndAlso ModelIdCausaleMovMagazzino > -1 Then
                                    ' The movement is looked up first by this row's IdProdOrdine.
                                    ' Failing that, the document's loaded movements of the same
                                    ' product that belong to no row are searched, and a match is
                                    ' relinked to this row at the assignment of IdProdOrdine below.
                                    Dim DatiMobvMagazzino As MovimentoMagazzino = model11.MovimentoMagazzino.FirstOrDefault(Function(c) c.IdProdOrdine = ModelIdProdOrdine)
                                    'devo impostare il valore su dove recuperare quelli da sola e quando fare update
                                    If DatiMobvMagazzino Is Nothing Then
                                        DatiMobvMagazzino = DocTosave.MovimentoMagazzino.FirstOrDefault(Function(c) c.idProdotto = ModelId AndAlso c.IdProdOrdine Is Nothing)
                                    End If

                                    If DatiMobvMagazzino Is Nothing Then
                                        ' New movements are queued rather than added at once. Each
                                        ' carries the document date, the causal id and text, the
                                        ' sign, the client, the document id and the row price.
                                        ListaDelMovimenti.Add(New MovimentoMagazzino With {.IdProdOrdine = ModelIdProdOrdine, .idProdotto = ModelId, .idTipoMovimento = ModelIdCausaleMovMagazzino, .data = ModelDataFattura, .qta = Qta, .scadenza = scadenza, .causale = Causale, .segno = ModelSegno, .idCliente = idCliente, .idDocumentoVendita = idOrdine, .prezzoVendita = Prezzo})
                                    Else
                                        ' An existing movement, or an orphan found for the same
                                        ' product, is fully rewritten from the current row and
                                        ' document. Its link to the row is set last.
                                        DatiMobvMagazzino.idProdotto = ModelId
                                        DatiMobvMagazzino.idTipoMovimento = ModelIdCausaleMovMagazzino
                                        DatiMobvMagazzino.data = ModelDataFattura
                                        DatiMobvMagazzino.qta = Qta
                                        DatiMobvMagazzino.scadenza = scadenza
                                        DatiMobvMagazzino.causale = Causale
                                        DatiMobvMagazzino.segno = ModelSegno
                                        DatiMobvMagazzino.idCliente = idCliente
                                        DatiMobvMagazzino.idDocumentoVendita = idOrdine
                                        DatiMobvMagazzino.prezzoVendita = Prezzo
                                        DatiMobvMagazzino.IdProdOrdine = ModelIdProdOrdine
                                    End If
                                End If


                                ' Transport-document links and linked-order states are handled
                                ' only for rows that are neither DDT nor DDT_Collegato, and never
                                ' for credit notes.
                                If Not idTipoRow = TipoRige.DDT And Not idTipoRow = TipoRige.DDT_Collegato And Not tipologia = EnumTipologieDocumenti.NOTACREDITO Then
                                    ' An association is added only for rows new in this session.
                                    ' Rows already stored were linked when they were first saved,
                                    ' so skipping them avoids a duplicate link.
                                    If IdProdOrdineRiga = 0 Then
                                        model11.Ass_DDT_Fatture.Add(New Ass_DDT_Fatture With {.IdDDT = IdDDTRiga, .IdFattura = idOrdine})
                                    End If
                                    'se la riga contine riferimenti di un ordine collegato lo aggiorno a completato
                                    If Not IdSottoTipoFattura = IdSottotipo.Acconto Then
                                        ' Outside the down-payment subtype, a nonzero value in the
                                        ' hidden state column is applied to the document whose id
                                        ' is in the row's transport-document column.
                                        Dim ModelStDaUsare As Byte = Utility.TryParse(riga.Cells(IndexStOrdineCollegato).Value, 0)
                                        If ModelStDaUsare > 0 Then
                                            Dim DatiOrdine As Ordine = model11.Ordine.FirstOrDefault(Function(c) c.idOrdine = IdDDTRiga)
                                            DatiOrdine.IdStatoOrdine = ModelStDaUsare
                                            model11.Entry(DatiOrdine).State = EntityState.Modified
                                        End If
                                    End If


                                    'else re sono all'interno della richiesta di un acconto NB l'acconto è la riga 0
                                    If idTipoRow = TipoRige.ACCONTO Then
                                        ' A down-payment row sets the order whose id is in its
                                        ' originating-order column to state 4.
                                        Dim ModelIdOrdineOriginario As Long = Utility.TryParse(riga.Cells(IndexOrdineOriginarioFAcconto).Value, 0)
                                        Dim DatiOrdine As Ordine = model11.Ordine.FirstOrDefault(Function(c) c.idOrdine = ModelIdOrdineOriginario)
                                        DatiOrdine.IdStatoOrdine = 4
                                        model11.Entry(DatiOrdine).State = EntityState.Modified
                                    End If
                                End If
                            Next


                            ' Payment rows are matched on their id in column 0. Matching payments
                            ' are updated in place, and the rest are queued as new.
                            If IBPagamenti Then
                                For Each riga As DataGridViewRow In dgrPagamenti.Rows
                                    Dim ii As Long = Utility.TryParse(riga.Cells(0).Value, 0)
                                    ' Column 3 is the payment date. A fixed fallback date is used
                                    ' when it cannot be parsed.
                                    Dim dataPagamento As Date = Utility.TryParse(riga.Cells(3).Value, #01/01/1900#)
                                    Dim dblPagato As Decimal = Utility.tryparseDecimal(riga.Cells(4).Value, 0)
                                    ' Only the exact text "Si" in column 7 marks a payment as
                                    ' settled. Any other value stores 0.
                                    Dim flgSaldato As Byte = IIf(riga.Cells(7).Value = "Si", 1, 0)
                                    Dim idTipoPag As Integer = Utility.TryParse(riga.Cells(8).Value, 0)
                                    Dim NotePagamento As String = riga.Cells(6).Value


                                    ' The lookup covers only this document's payments, so a row id
                                    ' from another document cannot be updated here.
                                    Dim Model1 As Pagamento = DocTosave.Pagamento.FirstOrDefault(Function(c) c.idPagamento = ii)
                                    If Model1 Is Nothing Then
                                        Model1 = New Pagamento With {.idOrdine = idOrdine, .importo = dblPagato, .data = dataPagamento, .idTipoPagamento = idTipoPag, .saldato = flgSaldato, .note = NotePagamento}
                                        ListaDelPagamentiSalvati.Add(Model1)
                                    Else
                                        Model1.importo = dblPagato
                                        Model1.data = dataPagamento
                                        Model1.idTipoPagamento = idTipoPag
                                        Model1.saldato = flgSaldato
                                        Model1.note = NotePagamento
                                    End If

                                Next
                                ' The queued new payments are added just before the final
                                ' SaveChanges.
                                model11.Pagamento.AddRange(ListaDelPagamentiSalvati)
                            End If

                            'salvataggio dei movimenti
                            model11.MovimentoMagazzino.AddRange(ListaDelMovimenti)

                            'salvatagigi dei prodotti impegnati
                            model11.Dat_ProdottiImpegnati.AddRange(ListaDelProdottiImpegnati)

                            'elimino i futri movimenti
                            For Each idMov In ListaDelProdotti
                                ' ListaDelProdotti holds the keys of rows deleted on the form.
                                ' Each row's stock movement, if one exists, is removed before the
                                ' row itself.
                                Dim MoMag As MovimentoMagazzino = model11.MovimentoMagazzino.FirstOrDefault(Function(c As MovimentoMagazzino) c.IdProdOrdine = idMov)
                                If Not MoMag Is Nothing Then
                                    model11.MovimentoMagazzino.Remove(MoMag)
                                End If
                                model11.ProdottoOrdine.Remove(model11.ProdottoOrdine.FirstOrDefault(Function(c As ProdottoOrdine) c.IdProdOrdine = idMov))
                            Next
                            'elimino le righe che sono state eliminate
                            For Each idPagamento In ListaDelPagamenti
                                ' ListaDelPagamenti holds payments deleted on the form. Each one
                                ' is removed by its id.
                                model11.Pagamento.Remove(model11.Pagamento.FirstOrDefault(Function(c As Pagamento) c.idPagamento = idPagamento))
                            Next

                            ' Orders listed in ListaBonificaFattAcconto are set back to state 2.
                            For Each idOrdineDaAggiornare In ListaBonificaFattAcconto
                                Dim datiOrdine As Ordine = model11.Ordine.FirstOrDefault(Function(c As Ordine) c.idOrdine = idOrdineDaAggiornare)
                                datiOrdine.IdStatoOrdine = 2
                                model11.Entry(datiOrdine).State = EntityState.Modified
                            Next

                            ' This single save writes every queued insert, update and removal of
                            ' this branch. Nothing is committed until the Commit call below.
                            model11.SaveChanges()
                            If tipologia = EnumTipologieDocumenti.ORDINECLIENTE Then
                                ' The raw delete runs after the SaveChanges above has written the
                                ' reservations queued and updated in this save, still inside the
                                ' transaction. A closed order (state 5) therefore loses every
                                ' reservation stored for it, new ones included.
                                If statoOrdineModel = 5 Then model11.Database.ExecuteSqlCommand("delete from Dat_ProdottiImpegnati where IdOrdine={0}", idOrdine)
                            End If
                            ' Commit happens only after the optional reservation cleanup, so that
                            ' cleanup is part of the same atomic save.
                            Ordine.Commit()
                        Catch ex As Exception
                            ' A rollback also undoes the per-row saves and the reservation delete.
                            ' The exception is then rethrown for the outer handler to pass on.
                            Ordine.Rollback()
                            Throw
                        End Try
                    End Using

                End Using
            Else
                ' Insert branch: the document, its rows and all dependent records are created
                ' inside one serializable transaction.
                Using model11 As New GSDataModel
                    Using Ordine = model11.Database.BeginTransaction(IsolationLevel.Serializable)
                        Try
                            'per evtare del SanPietro devo verificare me stesso se il progressivo scelto è coerente
                            If Not RepoOrdini.ValidaProgressivo(model11, NumDoc, idOrdine, tipologia, ModelDataFattura, Numerazione, NumeraSeparatamenteNCF) Then
                                ' Same number check as on update, run before the document is
                                ' inserted.
                                Dim RISULTATO As DialogResult = MessageBox.Show("Attenzione!" & vbNewLine & "il progressivo del documento è già presente oppure il binomio inserito (data/progressivo) non è coerente con i documenti già presenti." & vbNewLine & "Sei sicuro di voler continuare?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                                If RISULTATO = DialogResult.No Then
                                    Ordine.Rollback()
                                    ' Exit Function leaves the Object result at Nothing, which
                                    ' differs from the False returned when the user declines on
                                    ' the update path.
                                    Exit Function
                                End If
                            End If

                            ' The header is built from the same parsed values as on update. Fields
                            ' not set in the initializer are assigned just below.
                            Dim DocTosave As New Ordine With {.tipologia = tipologia, .numero = NumDoc, .dataOrdine = ModelDataFattura,
                                        .Protocollo = NumDoc.ToString & cboNumerazione.Text,
                                        .IdNumDoc = IIf(Numerazione = 0, Nothing, Numerazione),
                                        .imponibile = Imponibile,
                                        .imposta = Imposta,
                                        .totale = ToTaleFattura,
                                        .ContributiDes = ModelContributiDes,
                                        .ContributiVal = ModelContributiVal,
                                        .ContributiImporto = ModelContributiImporto,
                                        .sconto = ScontoProdotti,
                                        .scontoprodotti = Sconto,
                                        .spedizione = Spese,
                                        .spedizionedocumentata = SpeseDocumentate,
                                        .idCliente = idCliente,
                                        .idIndirizzoFatturazione = IIf(idIndFat = 0, Nothing, idIndFat),
                                        .idIndirizzoSpedizione = IIf(idIndSped = 0, Nothing, idIndSped),
                                        .note = Note,
                                        .ImportoSpese = ImportoSpese,
                                        .IdIvaSpese = IIf(IdIvaSpese = -1, Nothing, IdIvaSpese),
                                        .IdSpese = IIf(IdSpese = 0, Nothing, IdSpese),
                                        .ImportoDaSaldare = ImportoDaSaldare,
                                        .ImportoSaldato = ImportoSaldato}
                            DocTosave.idListino = IIf(listino = 0, Nothing, listino)
                            DocTosave.IdValuta = IIf(Valuta = 0, Nothing, Valuta)
                            DocTosave.IdSTFattura = IIf(IdSottoTipoFattura = 0, Nothing, CByte(IdSottoTipoFattura))
                            DocTosave.IdTipoDDT = IIf(IdTipoDocTrasporto = 0, Nothing, IdTipoDocTrasporto)
                            ' The regime id is written only when inserting. The checkbox decides
                            ' between the configured id and NULL.
                            DocTosave.IdRegime = IIf(Chk_RegimeMinimi.Checked, IdRegimeMin, Nothing)
                            ' The related-document link is written only on insert. 0 becomes NULL.
                            DocTosave.idOrdineRelativo = IIf(idOrdineRelativo = 0, Nothing, idOrdineRelativo)
                            DocTosave.FlgRitAcconto = FlgRitAcconto
                            DocTosave.IdRitenuta = IIf(ModelIdRitenuta = 0, Nothing, ModelIdRitenuta)
                            DocTosave.ImponibileRitenuta = ModelImponibileRitenuta
                            DocTosave.TotaleRitenuta = ModelTotaleRitenuta
                            DocTosave.Dovuto = ModelTotaleDovuto
                            DocTosave.ContributiTotale = ModelContributiTotale
                            DocTosave.IdIvaContributi = IIf(ModelIdIvaContributi = -1, Nothing, ModelIdIvaContributi)
                            DocTosave.OtherFields = OtherFields
                            DocTosave.FlgBolloVirtuale = FlgBolloVirtuale
                            If IBSpedizione Then
                                DocTosave.DataOraIniTrasp = DataTrasporto
                                DocTosave.peso = peso
                                DocTosave.pesoNetto = pesoNetto
                                DocTosave.Annotazioni = Annotazioni
                                DocTosave.colli = Colli
                                DocTosave.idVettore = IIf(IdVettore = 0, Nothing, IdVettore)
                                DocTosave.IdCauTras = IIf(IdCauTrasp = 0, Nothing, IdCauTrasp)
                                DocTosave.IdPorto = IIf(IdPorto = 0, Nothing, IdPorto)
                                DocTosave.IdApsBeni = IIf(IdAspetto = 0, Nothing, IdAspetto)
                                DocTosave.IdIncTras = IIf(IdIncaricato = 0, Nothing, IdIncaricato)
                            End If
                            ' A state of 0, meaning no case set one, is stored as NULL.
                            DocTosave.IdStatoOrdine = IIf(statoOrdineModel = 0, Nothing, statoOrdineModel)
                            model11.Ordine.Add(DocTosave)
                            ' Saving the header first generates idOrdine. Every row, movement,
                            ' reservation, link and payment below uses it as a foreign key.
                            model11.SaveChanges()
                            ' The form's idOrdine is overwritten here. The catch block restores
                            ' the saved value if a later step fails.
                            idOrdine = DocTosave.idOrdine
                            ' Every grid row is inserted as a new record. Unlike the update path,
                            ' no existing row is looked up.
                            For Each riga As DataGridViewRow In dgrProdotti.Rows
                                ' Same 1-based numbering as on update, widened and then narrowed
                                ' back to Byte.
                                nRighe = CByte(nRighe + 1)

                                Dim Descrizione As String = Utility.TryParse(riga.Cells(6).Value, "")
                                Dim flgMovMagazzino As Integer = Utility.TryParse(riga.Cells(IndexColFlgMovMagazzino).Value, -1)
                                Dim idTipoRow As Int16 = Utility.TryParse(riga.Cells(IndexColTipoRow).Value, 0)
                                Dim IdDDTRiga As Long = Utility.TryParse(riga.Cells(IndexColDDT).Value, 0)

                                Dim ModelId As Long = Utility.TryParse(riga.Cells(1).Value, 0)
                                Dim IdOrdineOriginarioFattAcconto As Long = Utility.TryParse(riga.Cells(IndexOrdineOriginarioFAcconto).Value, 0)
                                Dim IdProdOrdineAttuale As Integer = Utility.TryParse(riga.Cells(IndexProdOrdineAttuale).Value, 0)
                                Dim Imponibile1 As Decimal = Utility.tryparseDecimal(riga.Cells(11).Value, 0)
                                Dim stringImponibile1 As String = riga.Cells(11).Value
                                Dim Lordo As Decimal = Utility.tryparseDecimal(riga.Cells(12).Value, 0)
                                Dim stringLordo As String = riga.Cells(12).Value
                                Dim Prezzo As Decimal = Utility.tryparseDecimal(riga.Cells(8).Value, 0)
                                Dim stringPrezzo As String = riga.Cells(8).Value
                                Dim Qta As Decimal = Utility.tryparseDecimal(riga.Cells(7).Value, 0)
                                Dim stringQta As String = riga.Cells(7).Value
                                Dim Iva As Decimal = Utility.tryparseDecimal(riga.Cells(10).Value, 0)
                                Dim stringIva As String = riga.Cells(10).Value
                                Dim Sconto1 As Decimal = Utility.tryparseDecimal(riga.Cells(9).Value, 0)
                                Dim IdIva As Integer = Utility.TryParse(riga.Cells(IndexIdIva).Value, -1)
                                Dim stringSconto As String = riga.Cells(9).Value
                                ' The value 100 is the same as on update, declared here as Decimal
                                ' instead of Integer.
                                Dim detraibile As Decimal = 100
                                Dim lotto As Object = Nothing
                                Dim scadenza As Object = Nothing

                                Dim unitadimisura As String = ""
                                If ModelId > 0 Then
                                    unitadimisura = RepoProdotti.getUnitadiMisura(ModelId)
                                End If
                                Dim Riferimneto As String = Utility.TryParse(riga.Cells(IndexRiferimento).Value, "")

                                'determino il flgRitenuta
                                Dim FlgRichiestaRitenuta As Byte = 0
                                If chkRitenuta.Checked Then
                                    ' Same rule as in the existing-document branch: Tag "1" marks
                                    ' the row.
                                    If riga.Cells(IndexColCheckRitenuta).Value IsNot Nothing AndAlso CType(riga.Cells(IndexColCheckRitenuta).Value, Bitmap).Tag = "1" Then
                                        FlgRichiestaRitenuta = 1
                                    End If
                                End If

                                'salvataggio dei prodotti
                                Dim ModelProdottoOrdine As New ProdottoOrdine With {.idOrdine = idOrdine, .idProdotto = IIf(ModelId = 0, Nothing, ModelId), .nome = Descrizione, .riferimento = Riferimneto, .ean = "", .qta = IIf(stringQta = "", Nothing, Qta), .prezzo = IIf(stringPrezzo = "", Nothing, Prezzo), .sconto = IIf(stringSconto = "", Nothing, Sconto1), .raee = 0, .iva = IIf(stringIva = "", Nothing, Iva), .detraibile = detraibile, .lotto = lotto, .scadenza = scadenza, .IdDDT = IIf(IdDDTRiga = 0, Nothing, IdDDTRiga), .IdTipologiaRow = idTipoRow, .Imponibile = IIf(stringImponibile1 = "", Nothing, Imponibile1), .Lordo = IIf(stringLordo = "", Nothing, Lordo), .IdFatturaDacconto = IIf(IdOrdineOriginarioFattAcconto = 0, Nothing, IdOrdineOriginarioFattAcconto), .IdProdOrdineCollegato = IIf(IdProdOrdineAttuale = 0, Nothing, IdProdOrdineAttuale), .SiglaMisura = unitadimisura, .FlgRitAcconto = FlgRichiestaRitenuta, .NumeroRiga = nRighe, .IdIva = IIf(IdIva = -1, Nothing, IdIva)} 'cerco se è presente è la lista del proddoti
                                ' Each row is saved on its own so that its generated key is
                                ' available for the reservation and the movement.
                                model11.ProdottoOrdine.Add(ModelProdottoOrdine)
                                model11.SaveChanges()
                                ' This key links the row's reservation and movement.
                                ModelIdProdOrdine = ModelProdottoOrdine.IdProdOrdine


                                'salvo i prodotti impegnati
                                If tipologia = EnumTipologieDocumenti.ORDINECLIENTE And flgMovMagazzino = 1 Then
                                    'salvo l'impegnato
                                    ListaDelProdottiImpegnati.Add(New Dat_ProdottiImpegnati With {.IdProdOrdine = ModelIdProdOrdine, .IdProdotto = ModelId, .IdOrdine = idOrdine, .Qta = Qta})
                                End If
                                'determino se il prodotto andrà ricontabilizzato
                                If flgMovMagazzino = 1 AndAlso ModelIdCausaleMovMagazzino > -1 Then
                                    ' Movements created on insert also carry the lot, which is
                                    ' Nothing for every row at this point.
                                    ListaDelMovimenti.Add(New MovimentoMagazzino With {.IdProdOrdine = ModelProdottoOrdine.IdProdOrdine, .idProdotto = ModelId, .idTipoMovimento = ModelIdCausaleMovMagazzino, .data = ModelDataFattura, .qta = Qta, .lotto = lotto, .scadenza = scadenza, .causale = Causale, .segno = ModelSegno, .idCliente = idCliente, .idDocumentoVendita = idOrdine, .prezzoVendita = Prezzo})
                                End If
                                ' The same row-type and credit-note filter as on update.
                                If Not idTipoRow = TipoRige.DDT And Not idTipoRow = TipoRige.DDT_Collegato And Not tipologia = EnumTipologieDocumenti.NOTACREDITO Then
                                    ' On insert every qualifying row is new, so an association is
                                    ' added for each one without the new-row check used on update.
                                    model11.Ass_DDT_Fatture.Add(New Ass_DDT_Fatture With {.IdDDT = IdDDTRiga, .IdFattura = idOrdine})
                                    'se la riga contine riferimenti di un ordine collegato lo aggiorno a completato
                                    If Not IdSottoTipoFattura = IdSottotipo.Acconto Then
                                        ' As on update, the state in the hidden column is applied
                                        ' to the document in the row's transport-document column,
                                        ' except for the down-payment subtype.
                                        Dim ModelStDaUsare As Byte = Utility.TryParse(riga.Cells(IndexStOrdineCollegato).Value, 0)
                                        If ModelStDaUsare > 0 Then
                                            Dim DatiOrdine As Ordine = model11.Ordine.FirstOrDefault(Function(c) c.idOrdine = IdDDTRiga)
                                            DatiOrdine.IdStatoOrdine = ModelStDaUsare
                                            model11.Entry(DatiOrdine).State = EntityState.Modified
                                        End If
                                    End If

                                    'else re sono all'interno della richiesta di un acconto NB l'acconto è la riga 0
                                    If idTipoRow = TipoRige.ACCONTO Then
                                        ' A down-payment row sets its originating order to state
                                        ' 4, as on update.
                                        Dim ModelIdOrdineOriginario As Long = Utility.TryParse(riga.Cells(IndexOrdineOriginarioFAcconto).Value, 0)
                                        Dim DatiOrdine As Ordine = model11.Ordine.FirstOrDefault(Function(c) c.idOrdine = ModelIdOrdineOriginario)
                                        DatiOrdine.IdStatoOrdine = 4
                                        model11.Entry(DatiOrdine).State = EntityState.Modified
                                    End If
                                End If
                            Next


                            ' On insert every payment row becomes a new Pagamento tied to the new
                            ' document id. Matching by id is not needed.
                            If IBPagamenti Then
                                For Each riga As DataGridViewRow In dgrPagamenti.Rows
                                    Dim ii As Long = Utility.TryParse(riga.Cells(0).Value, 0)
                                    Dim dataPagamento As Date = Utility.TryParse(riga.Cells(3).Value, #01/01/1900#)
                                    Dim dblPagato As Decimal = Utility.tryparseDecimal(riga.Cells(4).Value, 0)
                                    Dim flgSaldato As Byte = IIf(riga.Cells(7).Value = "Si", 1, 0)
                                    Dim idTipoPag As Integer = Utility.TryParse(riga.Cells(8).Value, 0)
                                    Dim NotePagamento As String = riga.Cells(6).Value

                                    ' The text in column 6 is stored as the payment note as it is,
                                    ' with no parse helper.
                                    ListaDelPagamentiSalvati.Add(New Pagamento With {.idOrdine = idOrdine, .importo = dblPagato, .data = dataPagamento, .idTipoPagamento = idTipoPag, .saldato = flgSaldato, .note = NotePagamento})
                                Next
                                ' The payments are queued until the final SaveChanges, together
                                ' with the movements and reservations.
                                model11.Pagamento.AddRange(ListaDelPagamentiSalvati)
                            End If

                            'salvataggio dei movimenti
                            model11.MovimentoMagazzino.AddRange(ListaDelMovimenti)

                            'salvatagigi dei prodotti impegnati
                            model11.Dat_ProdottiImpegnati.AddRange(ListaDelProdottiImpegnati)
                            ' The final save writes the payments, movements and reservations. A
                            ' failure here still rolls back the header and the rows saved earlier.
                            model11.SaveChanges()
                            Ordine.Commit()
                        Catch ex As Exception
                            ' Restoring the old id keeps the form treating the document as
                            ' unsaved, so a retry inserts it again instead of updating a
                            ' rolled-back key.
                            idOrdine = IdOrdineOld
                            Ordine.Rollback()
                            Throw
                        End Try
                    End Using
                End Using
            End If

            ' The detail and payment grids are reloaded from the database only when IBStampa is
            ' set, for example so that new row and payment ids are shown before printing.
            If IBStampa Then
                LoadDettagliPagamenti()
                LoadDettagliFattura()
            End If
            ' salvato becomes True only after a commit on either path.
            salvato = True
            'azzero la lista che tiene traccia degli elementi cancellati
            ListaDelProdotti.Clear()
            ' Clearing both deletion lists keeps the next save from trying to remove the same
            ' records again.
            ListaDelPagamenti.Clear()

            'ricarico le griglie di navigazione
            FrmEleDocAttivi.LoadGriglia()
            ' The other list forms are reloaded so that the new or changed document, its transport
            ' links and its payments appear there.
            FrmEleOrdini.LoadGriglia()
            FrmEleDocTrasporto.LoadGriglia()
            FrmElePagamenti.LoadGriglia()
            ' The product data is refreshed after the save, since stock movements and reservations
            ' may have changed.
            Utility.RefreshProdotti()

            Return True
        Catch ex As Exception
            ' Failures from either transaction, already rolled back, are rethrown here to the
            ' caller.
            Throw ex
        End Try


    End Function

#End Region

End Class
