' Collects a recipient address and a print layout for one order document, renders it to PDF, then
' records the send on the order and in the actions tables with the PDF attached. The caller sets
' the properties before showing the form, because Load reads Cliente, tipologia and
' IdSottoTipoFattura, and the send button reads idOrdine, propProtocollo, dataOrdine and valuta.
' btnInviaMail_Click validates the input, writes the PDF into ClsCurrent.CurrentPathFilePdf and
' hands its folder and name to AggiungiEmail. AggiungiEmail fills the subject and body templates,
' saves the send data, and moves the PDF under the new action's folder.
Imports GSBLL
Imports MySql.Data.MySqlClient
Imports System.IO
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Net.Mail
Imports GestionaleSempliceDataModels
Public Class FrmMailLayout
    Private _idStampa As Integer = 0
    ''' <summary>
    ''' Starts as an empty client, so Load can read Cliente.email even if the caller never assigns a
    ''' client.
    ''' </summary>
    Private _Cliente As ClsClienti = New ClsClienti()
    Private _idOrdine As Integer = 0
    ''' <summary>
    ''' Document kind: 1 is an invoice, 2 a credit note and 3 a quote, with anything else treated as
    ''' a generic document. It selects the layout list, the subject and body wording, the
    ''' linked-order query and the PDF name prefix.
    ''' </summary>
    Private _tipologia As Byte = 0
    Private _IdSottoTipoFattura As Byte = 0
    Private _dataOrdine As Date
    Private _propNumero As Integer
    ''' <summary>
    ''' Used twice: passed through SostituisciCarattereSpeciale to build the PDF file name, and used
    ''' raw with the date to form the number in the subject.
    ''' </summary>
    Private _propProtocollo As String
    Private _propnomeFile As String
    Private _valuta As String

    Public Property idStampa() As Integer
        Get
            Return _idStampa
        End Get
        Set(ByVal value As Integer)
            _idStampa = value
        End Set
    End Property

    Public Property Cliente() As ClsClienti
        Get
            Return _Cliente
        End Get
        Set(ByVal value As ClsClienti)
            _Cliente = value
        End Set
    End Property
    Public Property idOrdine() As Integer
        Get
            Return _idOrdine
        End Get
        Set(ByVal value As Integer)
            _idOrdine = value
        End Set
    End Property
    Public Property tipologia As Byte
        Get
            Return _tipologia
        End Get
        Set(ByVal value As Byte)
            _tipologia = value
        End Set
    End Property

    Public Property IdSottoTipoFattura As Byte
        Get
            Return _IdSottoTipoFattura
        End Get
        Set(ByVal value As Byte)
            _IdSottoTipoFattura = value
        End Set
    End Property
    Public Property dataOrdine As Date
        Get
            Return _dataOrdine
        End Get
        Set(ByVal value As Date)
            _dataOrdine = value
        End Set
    End Property
    Public Property propNumero As Integer
        Get
            Return _propNumero
        End Get
        Set(ByVal value As Integer)
            _propNumero = value
        End Set
    End Property
    Public Property propProtocollo As String
        Get
            Return _propProtocollo
        End Get
        Set(ByVal value As String)
            _propProtocollo = value
        End Set
    End Property
    Public Property propnomeFile As String
        Get
            Return _propnomeFile
        End Get
        Set(ByVal value As String)
            _propnomeFile = value
        End Set
    End Property

    Public Property valuta As String
        Get
            Return _valuta
        End Get
        Set(ByVal value As String)
            _valuta = value
        End Set
    End Property
    ''' <summary>
    ''' Pre-fills the address with the client's email, or empty text when it has none, and fills the
    ''' layout list.
    ''' </summary>
    Private Sub FrmMailLayout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessaggio.Text = "Vuole inviare una mail al cliente con il documento in allegato al seguente indirizzo e-mail?"
        txtMail.Text = TryParse(Cliente.email, "")
        LoadLayoutStampa()
    End Sub

    ''' <summary>
    ''' Binds the combo to key/value pairs filtered by document kind and subtype: Value is shown and
    ''' Key is the layout id read later through SelectedValue.
    ''' </summary>
    Sub LoadLayoutStampa()

        cbo_LayoutStampa.DisplayMember = "Value"
        cbo_LayoutStampa.ValueMember = "Key"
        Dim rep As RepoLayoutStampa = New RepoLayoutStampa()
        cbo_LayoutStampa.DataSource = rep.ListaRepoLayoutStampaFilter(tipologia, IdSottoTipoFattura)
        ' Nothing when no default layout exists for this kind and subtype; the combo then keeps
        ' whatever item the binding selected.
        Dim pref As PrivateModels.KeyValuePair = rep.PredefinitoFilter(tipologia, IdSottoTipoFattura)
        If Not pref Is Nothing Then
            SetDropDownValuePair(cbo_LayoutStampa, pref.Key)
        End If
        rep = Nothing
    End Sub

    ''' <summary>
    ''' path &amp; nomeFile must name the PDF just printed, and numero is the text put in place of
    ''' [numerodocumento] in the subject.
    ''' </summary>
    Private Sub AggiungiEmail(ByVal mailadd As String, ByVal path As String, ByVal nomeFile As String, ByVal cli As ClsClienti, ByVal numero As String)
        Try

            ' Cut to whole seconds so DataAzione, DataIns and the attachment's DataCaricamento
            ' share one value with no fraction.
            Dim dataAzione As DateTime = New DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
            Dim mail As New MailMessage
            Dim oggettoEmail As String = ""
            Dim testoEmail As String = ""
            Dim DTSet As DataSet

            Dim CurrentEmail As String = ""

            Dim filepath As String

            Dim objValue As Object
            'carica impostazioni account email
            Dim rowimpo As DataRow = GetImpostazioniAccountEmail(1)

            'Aggiungi email

            CurrentEmail = TryParse(rowimpo("Email"), "")
            ' Root for stored attachments; each action's files go under filepath &
            ' "Azioni\<IdAzione>\".
            filepath = ClsCurrent.CurrentAllegatiFilePath

            SetImpostazioniEmail(rowimpo, mail)

            'replace testo

            testoEmail = TryParse(rowimpo("Testo"), "")
            ' With a company name, [cognome] becomes that name and [nome] is blanked; otherwise
            ' surname and first name are used.
            If TryParse(cli.ragioneSociale, "") <> "" Then
                testoEmail = testoEmail.Replace("[cognome]", cli.ragioneSociale)
                testoEmail = testoEmail.Replace("[nome]", "")
            Else
                testoEmail = testoEmail.Replace("[cognome]", cli.Cognome)
                testoEmail = testoEmail.Replace("[nome]", cli.Nome)
            End If

            ' An empty subject template falls back to the default, so an invoice numbered "FT15
            ' del <date>" gets the subject "Invio Fattura FT15 del <date>".
            oggettoEmail = TryParseDefault(TryParse(rowimpo("Oggetto"), ""), "Invio [tipologiadocumento] [numerodocumento]")

            Select Case tipologia
                Case 1
                    oggettoEmail = oggettoEmail.Replace("[tipologiadocumento]", "Fattura")
                    oggettoEmail = oggettoEmail.Replace("[numerodocumento]", numero)

                    testoEmail = testoEmail.Replace("[documento]", "la fattura")

                    ' Finds rows of type 7 in this order and, through IdDDT, the number and date
                    ' of the order they point to, which fill [numordine] and [dataordine].
                    objValue = "  SELECT	O.numero, O.dataOrdine " &
                               " FROM	ProdottoOrdine PO LEFT JOIN ORDINE O ON O.idOrdine = PO.IdDDT " &
                               " WHERE	PO.IdTipologiaRow = 7 AND (PO.idOrdine = @idOrdine )"
                Case 2
                    oggettoEmail = oggettoEmail.Replace("[tipologiadocumento]", "Nota di Credito")
                    oggettoEmail = oggettoEmail.Replace("[numerodocumento]", numero)

                    testoEmail = testoEmail.Replace("[documento]", "la nota di credito")

                    ' A credit note searches the rows of the order named in its idOrdineRelativo,
                    ' not its own rows.
                    objValue = "  SELECT	O.numero, O.dataOrdine " &
                               " FROM	ProdottoOrdine PO LEFT JOIN ORDINE O ON O.idOrdine = PO.IdDDT " &
                               " WHERE	PO.IdTipologiaRow = 7 AND PO.idOrdine = (Select idOrdineRelativo from ordine where idOrdine = @idOrdine )"
                Case 3
                    oggettoEmail = oggettoEmail.Replace("[tipologiadocumento]", "Preventivo")
                    oggettoEmail = oggettoEmail.Replace("[numerodocumento]", numero)

                    testoEmail = testoEmail.Replace("[documento]", "il preventivo")


                    objValue = "  SELECT	O.numero, O.dataOrdine " &
                               " FROM	ProdottoOrdine PO LEFT JOIN ORDINE O ON O.idOrdine = PO.IdDDT " &
                               " WHERE	PO.IdTipologiaRow = 7 AND (PO.idOrdine = @idOrdine )"
                ' Other kinds ignore the subject template entirely and use fixed text.
                Case Else
                    oggettoEmail = "Invio Documenti "

                    testoEmail = testoEmail.Replace("[documento]", "il documento")

                    objValue = "  SELECT	O.numero, O.dataOrdine " &
                               " FROM	ProdottoOrdine PO LEFT JOIN ORDINE O ON O.idOrdine = PO.IdDDT " &
                               " WHERE	PO.IdTipologiaRow = 7 AND (PO.idOrdine =  @idOrdine )"
            End Select
            'CARICAMENTO PER NUMEROR ORDINE
            DTSet = New DataSet
            Dim DA As New MySqlDataAdapter(objValue, CurrentSession.DbConnection)
            DA.SelectCommand.Parameters.AddWithValue("@idOrdine", idOrdine)
            DA.Fill(DTSet)
            ' Only the first linked row is used; any others are ignored.
            If DataTableIsFull(DTSet) And DTSet.Tables(0).Rows.Count > 0 Then
                testoEmail = testoEmail.Replace("[numordine]", TryParse(DTSet.Tables(0).Rows(0).Item("numero"), ""))
                testoEmail = testoEmail.Replace("[dataordine]", " del " & DateOutput(DTSet.Tables(0).Rows(0).Item("dataOrdine")))
            Else
                ' With no linked order, the placeholders become generic wording and [dataordine]
                ' is removed.
                If tipologia = EnumTipologieDocumenti.PREVENTIVO Then
                    testoEmail = testoEmail.Replace("[numordine]", " da lei richiesto")
                    testoEmail = testoEmail.Replace("[dataordine]", "")
                Else
                    testoEmail = testoEmail.Replace("[numordine]", " da lei effettuato")
                    testoEmail = testoEmail.Replace("[dataordine]", "")
                End If

            End If

            ' When FlgRiceviCopia is nonzero, the account's own address is copied on the message.
            If IntToBool(TryParse(rowimpo("FlgRiceviCopia"), 0), False) Then
                mail.CC.Add(TryParse(rowimpo("Email"), ""))
            End If
            'agg stato invio mail
            Using GSDataModel = New GSDataModel()
                With GSDataModel.Ordine
                    ' idOrdine must name an existing order, because the row found here is written
                    ' to without a check.
                    Dim ordt = .FirstOrDefault(Function(c) c.idOrdine = idOrdine)
                    ordt.EmailCliente = TryParse(mailadd, "")
                    ordt.DatSendMail = New DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
                    GSDataModel.SaveChanges()
                End With

                'aggiunta azione di invio
                Dim newAzione = New Dat_Azioni With {
                .DataAzione = dataAzione,
                .TestoAzione = testoEmail,
                .NomeAzione = "Invio Documenti",
                .IdTipoAzione = TipologieAzioni.Email,
                .OggettoAzione = oggettoEmail,
                .DataIns = dataAzione
            }

                newAzione.Email = TryParse(mailadd, "")
                newAzione.Cellulare = ""
                newAzione.IdCliente = TryParse(cli.IdCliente, 0)
                newAzione.IdFornitore = Nothing
                newAzione.IdAccountEmail = 1

                GSDataModel.Dat_Azioni.Add(newAzione)
                ' This save must come before the path is built, because IdAzione is only assigned
                ' once the action row is stored.
                GSDataModel.SaveChanges()


                'riprendo il doc e l'associa all'azione creata
                Dim PercorsoDoc As String = "Azioni\" & newAzione.IdAzione.ToString & "\" & nomeFile
                ' The move happens only when the temporary PDF exists, and the target folder is
                ' created first if missing. The attachment row below is added either way, with a
                ' path relative to the attachments root.
                If File.Exists(path & nomeFile) Then

                    'crea percorso se non esiste
                    If Not Directory.Exists(filepath & "Azioni\" & newAzione.IdAzione.ToString & "\") Then
                        Directory.CreateDirectory(filepath & "Azioni\" & newAzione.IdAzione.ToString & "\")
                    End If

                    'SPOSTA DOCUMENTO DA TEMP A NUOVO PERCORSO
                    File.Move(path & nomeFile, filepath & "Azioni\" & newAzione.IdAzione.ToString & "\" & nomeFile)
                End If

                Dim newAlleg = New Dat_AllegatiAzione
                newAlleg.IdAzione = newAzione.IdAzione
                newAlleg.Percorso = PercorsoDoc
                newAlleg.DataCaricamento = dataAzione

                GSDataModel.Dat_AllegatiAzione.Add(newAlleg)
                GSDataModel.SaveChanges()


            End Using

        Catch ex As Exception
            ' Passes the failure to btnInviaMail_Click, which shows it through mostraErrore; the
            ' form still closes in Finally.
            Throw ex
        Finally
            ' Closed, not disposed: under Mono a Dispose here, followed by the message box below, left
            ' the caller's ShowDialog waiting. Closed even when an exception is rethrown.
            Me.Close()
        End Try
    End Sub

    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the address and disposes the form without printing or recording anything.
    ''' </summary>
    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        txtMail.Text = ""
        Me.Dispose()
    End Sub

    Private Sub btnInviaMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInviaMail.Click
        Try

            If TryParse(txtMail.Text, "") = "" Then
                MessageBox.Show("Fornire un indirizzo e-mail, per favore", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' OrElse ensures Items is never indexed with -1 when nothing is selected. An item
            ' whose display text is empty is also rejected.
            If cbo_LayoutStampa.SelectedIndex < 0 OrElse TryParse(CType(Me.cbo_LayoutStampa.Items(cbo_LayoutStampa.SelectedIndex), PrivateModels.KeyValuePair).Value, "") = "" Then
                MessageBox.Show("Impossibile stampare il documento per l'invio. Selezionare un layout di stampa", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim mailToSend As String = txtMail.Text


            If mailToSend <> "" Then

                ' The PDF is printed into this folder, and AggiungiEmail later moves it out of it.
                Dim PathFilePDF As String = ClsCurrent.CurrentPathFilePdf
                Dim filePDF As String = ""
                Dim NomeFILEPDF As String = ""
                Select Case tipologia
                    Case 1
                        filePDF = "Fattura "
                    Case 2
                        filePDF = "Nota di Credito "
                    Case 3
                        filePDF = "Preventivo "
                    Case Else
                        filePDF = "Documento "
                End Select

                ' For example, a credit note gives "Nota di Credito " & the cleaned protocol & "
                ' del " & the formatted order date & ".pdf".
                NomeFILEPDF = filePDF & SostituisciCarattereSpeciale(propProtocollo) & " del " & DateOutput(dataOrdine) & ".pdf"
                ' SelectedValue is the Key of the chosen pair; a value that does not parse gives
                ' 0.
                Dim idLayout As Integer = TryParse(cbo_LayoutStampa.SelectedValue, 0)
                Cursor = Cursors.WaitCursor
                'Stampa del documento > attivando il parametro bool path >> la stampa return il percorso del pdf in temp
                Dim _stampaDocLayout As StampaDocumentiDaLayout
                _stampaDocLayout = New StampaDocumentiDaLayout()
                ' An empty currency is passed on as "€".
                _stampaDocLayout.valuta = TryParse(valuta, "€")
                _stampaDocLayout.StampaDocumento(idOrdine, tipologia, PathFilePDF & NomeFILEPDF, Nothing, Nothing, Nothing, idLayout, False)

                'preparazione invio mail
                'definizione obj mail con tipologia

                AggiungiEmail(mailToSend, PathFilePDF, NomeFILEPDF, Cliente, propProtocollo & " del " & DateOutput(dataOrdine))

                ' By now AggiungiEmail has already closed the form in its Finally, so this message
                ' appears after the form is gone.
                Cursor = Cursors.Default
                MessageBox.Show("E-mail inviata correttamente.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Refreshes the document grid on the default instance so the newly saved send date
                ' is shown.
                FrmEleDocAttivi.LoadGriglia()
            End If
        Catch ex As Exception
            ' Errors from printing or from AggiungiEmail end here, and the Finally always restores
            ' the cursor.
            mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
