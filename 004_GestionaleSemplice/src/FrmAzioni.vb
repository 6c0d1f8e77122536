' Edits one existing action or creates new ones for a set of customers and suppliers, with a plain
' or HTML text and, for type 2, attachments. Load picks the mode from idazione: a non-zero id
' loads that record through a stored procedure and locks fields when it has a preload date, while
' zero opens an empty form that takes recipients from the search dialog or from a caller that sets
' listadestinatari and iscalled first. New attachments are copied to foldertemp and tracked in
' three lists until saving moves or copies them into the action's folder and applies the queued
' removals. Saving updates one record in edit mode, or adds one record per recipient inside a
' serializable transaction. Closing without a successful save deletes the staged copies.
Imports System.Data.Entity
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Public Class FrmAzioni
    Dim RowEdit As Integer
    Private btnEsci As Button

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
        Me.Close()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Dim flgClientioForn As String = ""
    ''' <summary>
    ''' Holds Nothing (DateTime.MinValue) when the loaded record has no preload date; any other
    ''' value makes the loaded action read-only in Load.
    ''' </summary>
    Dim dataPreCarico As DateTime
    ''' <summary>
    ''' Becomes True only at the end of a successful save, so FormClosing leaves the attachment
    ''' files alone once they have been stored.
    ''' </summary>
    Dim salvato As Boolean = False
    ''' <summary>
    ''' File names only, not paths, of attachments copied into foldertemp and not yet stored; the
    ''' save code rebuilds each full path as foldertemp plus name.
    ''' </summary>
    Dim ListaInsAllegati As New List(Of String)
    ''' <summary>
    ''' Ids of stored attachments marked for removal; they are added as integers, kept as strings,
    ''' and converted back with CDbl when the save looks them up.
    ''' </summary>
    Dim ListaDelAllegati As New List(Of String)
    ''' <summary>
    ''' Full disk paths of stored attachment files that the save will delete after it has queued
    ''' their record removals.
    ''' </summary>
    Dim ListaPercorsoAllegati As New List(Of String)
    ''' <summary>
    ''' Ends with a backslash so a bare file name can be appended directly, as every use in this
    ''' form does.
    ''' </summary>
    Dim foldertemp As String = Application.StartupPath + "\AllTmp\"

    Public Sub New()
        InitializeComponent()
        ' Created and wired in code rather than in the designer file, and its click simply closes
        ' the form.
        btnEsci = New Button()
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
    End Sub

    ''' <summary>
    ''' Errors are swallowed so that a failed cleanup can never block the form from closing.
    ''' </summary>
    Private Sub FrmAzioni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not salvato Then
                EliminaAllegatiTemporanei()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The combo is bound first, because LoadAzione selects a type by its key and later steps read
    ''' cboTipologia.SelectedValue.
    ''' </summary>
    Private Sub FrmAzioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTipoAzioni()

        If idazione <> 0 Then
            cmdSaveIndirizzi.Text = "Modifica"
            txtEsitoAzione.Visible = True
            lblEsito.Visible = True
            dtDataEvasione.Visible = True
            lblDataEvasione.Visible = True
            ' An existing action belongs to a single recipient and keeps its type, so both choices
            ' are locked in edit mode.
            btnSelDest.Enabled = False
            cboTipologia.Enabled = False
            LoadAzione(idazione)

            ' Called by hand so the layout for the loaded type (editor, subject, attachments tab,
            ' text limit) is applied even if selecting the value raised no event.
            cboTipologia_SelectedIndexChanged(Nothing, Nothing)

            ' Comparing a DateTime with Nothing tests for DateTime.MinValue, which is what
            ' LoadAzione stores when the column is empty.
            If dataPreCarico <> Nothing Then

                dtDataEvasione.Enabled = False
                txtEsitoAzione.Enabled = False

                txtNome.Enabled = False
                txtOggetto.Enabled = False
                txtTesto.Enabled = False
                dtDataAzione.Enabled = False
                btnSelTesto.Enabled = False
                cmdSaveIndirizzi.Enabled = False
            Else
                ' Only type 1 actions let the user record an outcome and a completion date.
                If cboTipologia.SelectedValue = 1 Then
                    txtEsitoAzione.Enabled = True
                    dtDataEvasione.Enabled = True
                Else
                    txtEsitoAzione.Enabled = False
                    dtDataEvasione.Enabled = False
                End If
                txtNome.Enabled = True
                txtOggetto.Enabled = True
                txtTesto.Enabled = True
                dtDataAzione.Enabled = True
                btnSelTesto.Enabled = True
                cmdSaveIndirizzi.Enabled = True
            End If

        Else
            ' Insert mode hides the outcome fields, since they describe the follow-up of an action
            ' that already exists.
            cmdSaveIndirizzi.Text = "Inserisci"
            txtEsitoAzione.Visible = False
            lblEsito.Visible = False
            dtDataEvasione.Visible = False
            lblDataEvasione.Visible = False
            btnSelDest.Enabled = True
        End If
        ' The columns have to exist first: LoadGrigliaAllegati exits without loading anything when
        ' the grid has no columns.
        InitGrigliaAllegati()
        If idazione <> 0 Then
            LoadGrigliaAllegati(idazione)
        End If

        ' A caller that set iscalled has filled listadestinatari with ids only, so the full data
        ' is read from the database before the names are shown.
        If iscalled = True Then
            ValorizzaListaDestinatariDaEsterno()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds each preset recipient from the Cliente or Fornitore table, depending on IsCliente,
    ''' and opens a new context for each one. FirstOrDefault returns Nothing for an id that is not
    ''' found, and reading its fields then throws, so the catch shows the error and the list is left
    ''' as it was.
    ''' </summary>
    Private Sub ValorizzaListaDestinatariDaEsterno()
        Try

            Dim listaTemp As New List(Of ClsDestinatariAzione)

            For Each d In Me.listadestinatari
                Using db As New GSDataModel
                    If d.IsCliente = True Then
                        Dim datiAggiuntiviselezionatodest = db.Cliente.Where(Function(c) c.idCliente = d.IdDest).FirstOrDefault
                        ' Customers take their mobile from CelRiferimento and carry no VAT number,
                        ' tax code or phone, unlike suppliers below.
                        listaTemp.Add(New ClsDestinatariAzione() With {
                            .IdDest = datiAggiuntiviselezionatodest.idCliente, .IsCliente = True,
                            .Cognome = datiAggiuntiviselezionatodest.cognome, .Nome = datiAggiuntiviselezionatodest.nome,
                            .RagSoc = datiAggiuntiviselezionatodest.ragioneSociale, .Cellulare = datiAggiuntiviselezionatodest.CelRiferimento, .Email = datiAggiuntiviselezionatodest.email
                             })
                    Else
                        Dim datiAggiuntiviselezionatodest = db.Fornitore.Where(Function(c) c.idFornitore = d.IdDest).FirstOrDefault
                        listaTemp.Add(New ClsDestinatariAzione() With {
                            .IdDest = datiAggiuntiviselezionatodest.idFornitore, .IsCliente = False,
                            .Cognome = datiAggiuntiviselezionatodest.cognome, .Nome = datiAggiuntiviselezionatodest.nome,
                            .RagSoc = datiAggiuntiviselezionatodest.ragioneSociale, .Piva = datiAggiuntiviselezionatodest.piva, .CF = datiAggiuntiviselezionatodest.cf,
                            .Telefono = datiAggiuntiviselezionatodest.tel, .Cellulare = datiAggiuntiviselezionatodest.cell,
                            .Email = datiAggiuntiviselezionatodest.email
                                                          })
                    End If
                End Using
            Next

            ' The list is replaced only when at least one recipient was rebuilt.
            If listaTemp.Count > 0 Then
                ' Clearing empties the old list object, which the caller may still hold, before
                ' the property is pointed at the new one.
                Me.listadestinatari.Clear()
                Me.listadestinatari = listaTemp
                ' With iscalled set, ValorizzaDestinatari ignores its argument and formats
                ' listadestinatari, which now holds the rebuilt list.
                ValorizzaDestinatari(Me.listadestinatari)
            End If


        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a single action through the Sel_Dat_AzioneByID procedure and fills the controls from
    ''' its first row; if no row comes back, Rows(0) throws and the error is shown.
    ''' </summary>
    Private Sub LoadAzione(ByVal idaz As Long)
        Try

            Dim ds As New DataSet
            Dim dad As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Dat_AzioneByID", CurrentSession.DbConnection)
            dad.SelectCommand.CommandType = CommandType.StoredProcedure
            dad.SelectCommand.Parameters.AddWithValue("@idazione", idaz)

            dad.Fill(ds)

            With ds.Tables(0).Rows(0)
                SetDropDownValuePair(cboTipologia, TryParse(.Item("idTipoAzione"), 0))
                dtDataAzione.Value = TryParse(.Item("DataAzione"), New Date(1900, 1, 1, 1, 1, 1))
                txtNome.Text = TryParse(.Item("NomeAzione"), "")
                txtDestinatario.Text = TryParse(.Item("Destinatario"), "")
                txtOggetto.Text = TryParse(.Item("OggettoAzione"), "")
                txtTesto.Text = TryParse(.Item("TestoAzione"), "")
                ' The text is placed in both editors, because which one is visible depends on the
                ' type, which is applied after this call.
                HtmlEditor1.BodyInnerHTML = TryParse(.Item("TestoAzione"), "")

                txtEsitoAzione.Text = TryParse(.Item("DesEsitoAzione"), "")
                ' With no stored completion date the picker shows the current time with zero
                ' seconds and is left unchecked, which the save reads as "no date".
                dtDataEvasione.Value = TryParse(.Item("DataEvasione"), New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0))
                If TryParse(.Item("DataEvasione"), "") = "" Then
                    dtDataEvasione.Checked = False
                Else
                    dtDataEvasione.Checked = True
                End If

                'Carica la lista dei destinatari
                listadestinatari.Add(New ClsDestinatariAzione With {.IdDest = TryParse(ds.Tables(0).Rows(0).Item("idCliente"), 0) + TryParse(ds.Tables(0).Rows(0).Item("idFornitore"), 0),
                                 .IsCliente = IIf(TryParse(ds.Tables(0).Rows(0).Item("idCliente"), "") <> "", True, False),
                                 .Cellulare = TryParse(ds.Tables(0).Rows(0).Item("Cellulare"), ""), .Email = TryParse(ds.Tables(0).Rows(0).Item("Email"), "")})

                ' This decides whether Load makes the whole form read-only.
                If TryParse(.Item("dataPreCarico"), "") = "" Then
                    dataPreCarico = Nothing
                Else
                    dataPreCarico = TryParse(.Item("dataPreCarico"), New Date(1900, 1, 1, 1, 1, 1))
                End If

            End With


        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the type combo to key/value pairs: the Key is the type id (1, 2 and 3 are tested
    ''' throughout this form) and the Value is the visible text.
    ''' </summary>
    Public Sub LoadTipoAzioni()
        cboTipologia.DisplayMember = "Value"
        cboTipologia.ValueMember = "Key"


        Dim rep = New RepoTipoAzioni()
        cboTipologia.DataSource = rep.ListaTipoAzioni

        rep = Nothing
    End Sub

    ''' <summary>
    ''' Passing the list hands the dialog the same List object, not a copy, so changes made through
    ''' that reference reach this form's list too.
    ''' </summary>
    Private Sub btnSelDest_Click(sender As Object, e As EventArgs) Handles btnSelDest.Click
        Dim FrmSencCliFor As New FrmCercaClientiFornitori(Me)
        If listadestinatari.Count > 0 Then
            FrmSencCliFor.listaselezionati = listadestinatari
        End If
        ' The dialog receives the type too, so its search can depend on it.
        FrmSencCliFor.IDTipoAzione = cboTipologia.SelectedValue
        FrmSencCliFor.ShowDialog()
    End Sub

#Region "Gestione Destinatari"
    ''' <summary>
    ''' Starts empty; it can be replaced whole by ValorizzaDestinatari or
    ''' ValorizzaListaDestinatariDaEsterno, or cleared by ClearForm.
    ''' </summary>
    Dim _listadestinatari As New List(Of ClsDestinatariAzione)
    Public Property listadestinatari As List(Of ClsDestinatariAzione)
        Get
            Return _listadestinatari
        End Get
        Set(ByVal value As List(Of ClsDestinatariAzione))
            _listadestinatari = value
        End Set
    End Property

    ''' <summary>
    ''' Set by a caller that fills listadestinatari before showing the form; Load then rebuilds the
    ''' list, and ValorizzaDestinatari keeps the list it already has.
    ''' </summary>
    Dim _iscalled As Boolean = False
    Public Property iscalled As Boolean
        Get
            Return _iscalled
        End Get
        Set(ByVal value As Boolean)
            _iscalled = value
        End Set
    End Property

    ''' <summary>
    ''' Zero means a new action. The insert path overwrites it with each new id and puts it back to
    ''' 0 if the transaction fails.
    ''' </summary>
    Dim _idazione As Long = 0
    Public Property idazione As Long
        Get
            Return _idazione
        End Get
        Set(ByVal value As Long)
            _idazione = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Builds the comma-separated recipient text. For example, a customer with Cognome "X", Nome
    ''' "Y" and empty RagSoc, followed by a supplier with RagSoc "Z", gives ", X Y, Z", and dropping
    ''' the first character leaves " X Y, Z".
    ''' </summary>
    Public Sub ValorizzaDestinatari(listaselezionati As List(Of ClsDestinatariAzione))
        Try
            ' When the caller preset the list, it already holds the rebuilt data, so the argument
            ' is ignored.
            If iscalled = False Then
                listadestinatari = listaselezionati
            End If
            Dim stringafinaleselezionati As String = ""
            Dim denominazioneTemp As String = ""
            Dim nomeTemp As String = ""
            For Each c In listadestinatari
                denominazioneTemp = c.RagSoc
                nomeTemp = c.Nome
                If nomeTemp = "" Then
                    nomeTemp = ""
                Else
                    nomeTemp = " " + nomeTemp
                End If
                If denominazioneTemp = "" Then
                    denominazioneTemp = ""
                Else
                    denominazioneTemp = " " + denominazioneTemp
                End If
                ' Customers show surname, name and company name; suppliers show only the company
                ' name.
                If c.IsCliente = True Then
                    stringafinaleselezionati = stringafinaleselezionati + ", " + c.Cognome + nomeTemp + denominazioneTemp
                Else
                    stringafinaleselezionati = stringafinaleselezionati + ", " + c.RagSoc
                End If
            Next
            ' Mid is 1-based, so starting at 2 drops only the leading comma; the space after it
            ' stays. An empty list gives an empty string.
            stringafinaleselezionati = Mid(stringafinaleselezionati, 2)

            txtDestinatario.Text = stringafinaleselezionati
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Public so another form can supply a text; both editors are filled so the text is kept
    ''' whichever type is selected.
    ''' </summary>
    Public Sub ValorizzaTesto(ByVal strTesto As String)
        Try
            txtTesto.Text = strTesto
            HtmlEditor1.BodyInnerHTML = strTesto
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting SelectedIndex to 0 raises SelectedIndexChanged and so also resets the layout;
    ''' errors are ignored because the form is closing.
    ''' </summary>
    Private Sub ClearForm()
        Try
            txtDestinatario.Text = ""
            txtNome.Text = ""
            txtTesto.Text = ""
            HtmlEditor1.BodyInnerHTML = ""
            cboTipologia.SelectedIndex = 0
            listadestinatari.Clear()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This form is passed to the dialog, and ValorizzaTesto is the public entry that takes a
    ''' chosen text.
    ''' </summary>
    Private Sub btnSelTesto_Click(sender As Object, e As EventArgs) Handles btnSelTesto.Click
        Try
            Dim FrmCercaTesto As New FrmCercaTestiAzioni(Me)
            FrmCercaTesto.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the placeholders of an HTML text for one recipient, taking company data from eight
    ''' settings read by key. The customer name is the company name or, when that is empty, "Nome
    ''' Cognome": Nome "Y" and Cognome "X" give "Y X", which is the reverse of the order used in the
    ''' recipient box.
    ''' </summary>
    Private Function ParseTestoHtmlPerReplaceCostanti(ByVal testohtml As String, ByVal destinatario As ClsDestinatariAzione) As String
        Dim denominazione As New Setting("denominazione")
        Dim indirizzo As New Setting("indirizzo")
        Dim cap As New Setting("cap")
        Dim citta As New Setting("citta")
        Dim pIva As New Setting("pIva")
        Dim provincia As New Setting("provincia")
        Dim codFiscale As New Setting("codFiscale")
        Dim email As New Setting("email")

        Dim ragSoc As String = destinatario.RagSoc
        If ragSoc = "" Then
            ragSoc = destinatario.Nome + " " + destinatario.Cognome
        End If


        Dim nuovotesto As String = New SupportUtility.ReplaceTesto.ReplaceHtml With {
            .Model = New SupportUtility.ReplaceTesto.ReplaceHtmlModel With {
            .Cliente = ragSoc,
            .AziendaDenominazione = denominazione.getValore,
            .AziendaCap = cap.getValore,
            .AziendaCF = codFiscale.getValore,
            .AziendaCitta = citta.getValore,
            .AziendaIndirizzo = indirizzo.getValore,
            .AziendaPiva = pIva.getValore,
            .AziendaProvincia = provincia.getValore,
            .AziendaEmail = email.getValore
            },
            .TestoHtml = testohtml
            }.Replace
        Return nuovotesto
    End Function


    ''' <summary>
    ''' Shows the error and returns the text unchanged if any step fails.
    ''' </summary>
    Private Function ParseImmagini(ByVal testohtml As String, ByVal pathimg As String) As String
        ' The three helpers run in order, each one's output feeding the next: images found in the
        ' HTML, their destinations under pathimg, then the rewritten HTML.
        Try
            Dim lstImg As New List(Of String)
            Dim lstNewPath As New List(Of String)
            lstImg = SupportUtility.ParseHtml.getListaImmagini(testohtml)
            lstNewPath = SupportUtility.ParseHtml.CreaListaImmaginiDestinazione(pathimg, lstImg)
            testohtml = SupportUtility.ParseHtml.CopiaListaImmagini(pathimg, testohtml, lstImg, lstNewPath)

            Return testohtml
        Catch ex As Exception
            mostraErrore(ex)
        End Try
        Return testohtml
    End Function

    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try


            ' Validation shows its own message, so the save simply stops here.
            If Not DatiObbligatori() Then
                Exit Sub
            End If

            Dim strnomeazione As String = TryParse(txtNome.Text, "")
            ' Seconds are dropped: a picker value of 10:15:42 is stored as 10:15:00.
            Dim datadazione As Date = New Date(dtDataAzione.Value.Year, dtDataAzione.Value.Month, dtDataAzione.Value.Day, dtDataAzione.Value.Hour, dtDataAzione.Value.Minute, 0)
            Dim strtesto_generico As String = ""
            ' Type 2 stores the full HTML document from the editor; every other type stores the
            ' plain text box.
            If cboTipologia.SelectedValue = 2 Then
                strtesto_generico = TryParse(HtmlEditor1.BodyHtmlComplete, "")
            Else
                strtesto_generico = TryParse(txtTesto.Text, "")
            End If

            Dim strOggetto As String = TryParse(txtOggetto.Text, "")
            Dim strTipoaz As Short = TryParse(cboTipologia.SelectedValue, 0)
            ' The entry time is also truncated to the minute.
            Dim DataIns As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, Date.Now.Hour, Date.Now.Minute, 0)

            Dim ListaNuoviAllegati As New List(Of Dat_AllegatiAzione)

            ' The Finally block puts the cursor back even when the save fails.
            Cursor = Cursors.WaitCursor

            ' Edit path: one existing record is changed and saved with a single SaveChanges,
            ' without an explicit transaction.
            If idazione <> 0 Then
                Using dbcontext As New GSDataModel
                    Try
                        ' A missing id gives Nothing, and the first assignment throws; the error
                        ' is rethrown below and shown by the outer catch.
                        Dim CurrentAzione = dbcontext.Dat_Azioni.FirstOrDefault(Function(c) c.IdAzione = idazione)
                        CurrentAzione.DataAzione = datadazione
                        CurrentAzione.NomeAzione = strnomeazione
                        CurrentAzione.IdTipoAzione = strTipoaz
                        CurrentAzione.OggettoAzione = strOggetto
                        CurrentAzione.DataIns = DataIns
                        If dtDataEvasione.Checked = True Then
                            ' The completion date is written only when the picker's check box is
                            ' ticked; otherwise the column is cleared.
                            CurrentAzione.DataEvasione = TryParse(dtDataEvasione.Value, New Date(1900, 1, 1, 1, 1, 1))
                        Else
                            CurrentAzione.DataEvasione = Nothing
                        End If

                        CurrentAzione.DesEsitoAzione = TryParse(txtEsitoAzione.Text, "")

                        ' Image copying and attachment handling apply only to type 2; other types
                        ' save the text as it is.
                        If cboTipologia.SelectedValue = 2 Then
                            ' Images referenced by the HTML are copied into this action's own
                            ' folder, and the text keeps the rewritten references.
                            strtesto_generico = ParseImmagini(strtesto_generico, CurrentAllegatiFilePath() & "Azioni\" & idazione.ToString & "\")

                            ' Each grid row follows the layout from InitGrigliaAllegati: cell 0
                            ' holds the attachment id (0 for rows added in this session), cell 3
                            ' the file name and cell 4 the date text.
                            If dgrAllegati.Rows.Count > 0 Then
                                For Each r As DataGridViewRow In Me.dgrAllegati.Rows
                                    Dim idall As Integer = TryParse(r.Cells(0).Value, 0)
                                    ' If the date text cannot be read, 1 January 1900 is used.
                                    Dim dtcaric As Date = TryParse(r.Cells(4).Value, New Date(1900, 1, 1))

                                    Dim percorso As String = "Azioni\" & idazione.ToString & "\" & TryParse(r.Cells(3).Value, "")
                                    Dim allAzione = CurrentAzione.Dat_AllegatiAzione.FirstOrDefault(Function(c) c.IdAllegato = idall)
                                    If allAzione Is Nothing Then
                                        allAzione = New Dat_AllegatiAzione() With {.IdAzione = idazione, .Percorso = percorso, .DataCaricamento = dtcaric}
                                        ListaNuoviAllegati.Add(allAzione)
                                    Else
                                        allAzione.IdAzione = idazione
                                        allAzione.Percorso = percorso
                                        allAzione.DataCaricamento = dtcaric
                                    End If
                                Next
                                ' New rows are only registered here; the SaveChanges further down
                                ' writes them together with the other changes.
                                dbcontext.Dat_AllegatiAzione.AddRange(ListaNuoviAllegati)

                                ' Staged files are moved, not copied, into the action folder; a
                                ' name that already exists there is not moved.
                                For Each stip As String In Me.ListaInsAllegati
                                    If IO.File.Exists(foldertemp & stip) Then
                                        Dim percdest As String = CurrentAllegatiFilePath() & "Azioni\" & idazione.ToString & "\"
                                        If Not IO.File.Exists(percdest & stip) Then
                                            If Not IO.Directory.Exists(percdest) Then
                                                IO.Directory.CreateDirectory(percdest)
                                            End If
                                            IO.File.Move(foldertemp & stip, percdest & stip)
                                        End If
                                    End If
                                Next
                                Me.ListaInsAllegati.Clear()
                            End If

                            ' Removals are applied even when the grid is now empty, which is why
                            ' this loop sits outside the row count check. Each id string is
                            ' converted with CDbl to match IdAllegato.
                            For Each stipp As String In Me.ListaDelAllegati
                                dbcontext.Dat_AllegatiAzione.Remove(dbcontext.Dat_AllegatiAzione.FirstOrDefault(Function(c) c.IdAllegato = CDbl(stipp)))
                            Next

                            ' These are the files that CellClick found no stored reference to; the
                            ' record removals above are only written at SaveChanges.
                            For Each perc As String In ListaPercorsoAllegati
                                If IO.File.Exists(perc) Then
                                    My.Computer.FileSystem.DeleteFile(perc)
                                End If
                            Next

                            Me.ListaDelAllegati.Clear()
                            Me.ListaPercorsoAllegati.Clear()
                        End If

                        ' Assigned after ParseImmagini so the stored text holds the rewritten
                        ' image references.
                        CurrentAzione.TestoAzione = strtesto_generico

                        dbcontext.SaveChanges()


                        Cursor = Cursors.Default

                        MessageBox.Show("Azione modificata con successo!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        ' Rethrows with the original stack so the outer catch reports it and the
                        ' form stays open.
                        Throw
                    End Try

                End Using

            Else

                ' Insert path: one Dat_Azioni row per recipient, all inside one serializable
                ' transaction, so a failure for any recipient undoes every row.
                Using ctx As New GSDataModel
                    Using dbContextTransaction As DbContextTransaction = ctx.Database.BeginTransaction(System.Data.IsolationLevel.Serializable)
                        Try

                            Dim countInsert As Integer = 0
                            ' Validation lets type 1 go through with no recipient; a placeholder
                            ' with IdDest 0 makes the loop save a single action tied to no
                            ' customer or supplier.
                            If listadestinatari.Count = 0 AndAlso TryParse(cboTipologia.SelectedValue, 0) = 1 Then
                                listadestinatari.Add(New ClsDestinatariAzione With {
                                                         .IdDest = 0
                                                         })
                            End If
                            For Each d In listadestinatari
                                Dim daz As New Dat_Azioni With {
                                    .DataAzione = datadazione,
                                    .TestoAzione = strtesto_generico,
                                    .NomeAzione = strnomeazione,
                                    .IdTipoAzione = strTipoaz,
                                    .OggettoAzione = strOggetto,
                                    .DataIns = DataIns
                                                           }
                                daz.Email = TryParse(d.Email, "")
                                daz.Cellulare = TryParse(d.Cellulare, "")
                                ' Type 2 actions are tied to email account 2; other types have
                                ' none.
                                If TryParse(cboTipologia.SelectedValue, 0) = 2 Then
                                    daz.IdAccountEmail = 2
                                Else
                                    daz.IdAccountEmail = Nothing
                                End If

                                ' IdDest 0, the placeholder above, leaves both foreign keys empty;
                                ' otherwise IsCliente chooses which key gets the id.
                                If d.IdDest = 0 Then
                                    daz.IdCliente = Nothing
                                    daz.IdFornitore = Nothing
                                Else
                                    If d.IsCliente = True Then
                                        daz.IdCliente = TryParse(d.IdDest, 0)
                                        daz.IdFornitore = Nothing
                                    Else
                                        daz.IdCliente = Nothing
                                        daz.IdFornitore = TryParse(d.IdDest, 0)
                                    End If
                                End If

                                ctx.Dat_Azioni.Add(daz)
                                ' Saving each row at once makes the database-generated IdAzione
                                ' available for the folder paths below; the data becomes permanent
                                ' only at Commit.
                                ctx.SaveChanges()

                                ' Overwritten for each recipient, so after the loop it holds the
                                ' id of the last action inserted.
                                idazione = daz.IdAzione
                                If cboTipologia.SelectedValue = 2 Then
                                    ' Each action gets its own copy of the images and a text with
                                    ' that recipient's placeholders filled; these changes to the
                                    ' tracked entity are written by a later SaveChanges.
                                    daz.TestoAzione = ParseImmagini(strtesto_generico, CurrentAllegatiFilePath() & "Azioni\" & idazione.ToString & "\")
                                    daz.TestoAzione = ParseTestoHtmlPerReplaceCostanti(daz.TestoAzione, d)

                                    ' Every grid row becomes a new attachment record for this
                                    ' action; the ids in cell 0 are ignored, since nothing is
                                    ' stored yet.
                                    If dgrAllegati.Rows.Count > 0 Then
                                        For Each r As DataGridViewRow In Me.dgrAllegati.Rows
                                            Dim idall As Long = TryParse(r.Cells(0).Value, 0)
                                            Dim dtcaric As Date = TryParse(r.Cells(4).Value, New Date(1900, 1, 1))

                                            Dim percorso As String = "Azioni\" & idazione.ToString & "\" & TryParse(r.Cells(3).Value, "")
                                            Dim allAzione As New Dat_AllegatiAzione() With {.IdAzione = idazione, .Percorso = percorso, .DataCaricamento = dtcaric}
                                            ListaNuoviAllegati.Add(allAzione)
                                        Next
                                        ctx.Dat_AllegatiAzione.AddRange(ListaNuoviAllegati)

                                        ' Copied rather than moved, so the same staged file can
                                        ' still be copied for the next recipient.
                                        For Each stip As String In Me.ListaInsAllegati
                                            If IO.File.Exists(foldertemp & stip) Then
                                                Dim percdest As String = CurrentAllegatiFilePath() & "Azioni\" & daz.IdAzione.ToString & "\"
                                                If Not IO.File.Exists(percdest) Then
                                                    If Not IO.Directory.Exists(percdest) Then
                                                        IO.Directory.CreateDirectory(percdest)
                                                    End If
                                                    IO.File.Copy(foldertemp & stip, percdest & stip)
                                                End If
                                            End If
                                        Next
                                        ' Clearing keeps the entities already passed to AddRange
                                        ' from being added again for the next recipient.
                                        ListaNuoviAllegati.Clear()
                                    End If
                                End If
                                countInsert += 1
                            Next

                            ' The staged originals are removed only after every recipient has
                            ' received its copies and the transaction is committed.
                            ctx.SaveChanges()
                            ' Commit makes every inserted action and attachment permanent
                            ' together.
                            dbContextTransaction.Commit()
                            For Each stip As String In Me.ListaInsAllegati
                                If IO.File.Exists(foldertemp & stip) Then
                                    IO.File.Delete(foldertemp & stip)
                                End If
                            Next
                            Me.ListaInsAllegati.Clear()

                            Me.ListaDelAllegati.Clear()
                            Me.ListaInsAllegati.Clear()
                            ListaPercorsoAllegati.Clear()

                            Me.ListaDelAllegati.Clear()
                            Cursor = Cursors.Default

                            MessageBox.Show("Azione inserita con successo!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Catch ex As Exception
                            ' The rollback undoes all the rows, and idazione goes back to 0 so the
                            ' form stays in insert mode for another try.
                            dbContextTransaction.Rollback()
                            idazione = 0
                            Throw
                        End Try
                    End Using
                End Using
            End If

            ' Refreshes the lists shown by FrmEleAzioni and Benvenuto, so they show the saved
            ' data.
            FrmEleAzioni.LoadGriglia()
            Benvenuto.LoadAzioni()
            ' Set before Close so FormClosing does not delete the attachment files.
            salvato = True
            Me.Close()
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Collects every problem into one message. SelectedIndex 0, the blank entry of the list, is
    ''' rejected as well as -1.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Try
            Dim errorMessage As String = ""

            ' TryParse on the index guards against an unreadable value; both 0 and -1 fail the
            ' check.
            If TryParse(cboTipologia.SelectedIndex, 0) <= 0 Then
                errorMessage += ControlChars.NewLine & " - " & "Selezionare una Tipologia"
            End If
            If TryParse(txtNome.Text, "") = "" Then
                errorMessage += ControlChars.NewLine & " - " & "Fornire un nome per l'Azione"
            End If
            ' The text is checked in whichever editor the type shows.
            If cboTipologia.SelectedValue <> 2 Then
                If TryParse(txtTesto.Text, "") = "" Then
                    errorMessage += ControlChars.NewLine & " - " & "Fornire un testo per il messaggio"
                End If
            Else
                If TryParse(HtmlEditor1.BodyHtmlComplete, "") = "" Then
                    errorMessage += ControlChars.NewLine & " - " & "Fornire un testo per il messaggio"
                End If
            End If
            ' Only type 1 may be saved with no recipient, matching the placeholder in the insert
            ' path.
            If Not TryParse(cboTipologia.SelectedValue, 0) = 1 Then
                If listadestinatari.Count < 1 Then
                    errorMessage += ControlChars.NewLine & " - " & "Selezionare almeno un Destinatario"
                End If
            End If
            If Not errorMessage.Equals("") Then
                MessageBox.Show("Impossibile procedere a causa dei seguenti motivi:" & errorMessage, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        Catch ex As Exception
            mostraErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Type 2 is the HTML type: it enables the subject, shows the HTML editor, the attachments tab
    ''' and the privacy button; other types hide them and clear the subject.
    ''' </summary>
    Private Sub cboTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipologia.SelectedIndexChanged
        Try
            If cboTipologia.SelectedValue = 2 Then
                txtOggetto.Enabled = True
                txtTesto.Visible = False
                HtmlEditor1.Visible = True

                ' The tab is added only while fewer than two pages exist, so selecting type 2
                ' again does not add it twice.
                If TabConAzioni.TabPages.Count < 2 Then
                    TabConAzioni.Controls.Add(PagAllegati)
                End If
                btnTestoPrivacy.Visible = True

            Else
                txtOggetto.Enabled = False
                txtTesto.Visible = True
                HtmlEditor1.Visible = False
                TabConAzioni.Controls.Remove(PagAllegati)
                txtOggetto.Text = ""
                btnTestoPrivacy.Visible = False
            End If
            ' Type 3 limits the text to 1000 characters, other types to 8000.
            If cboTipologia.SelectedValue = 3 Then
                txtTesto.MaxLength = 1000
            Else
                txtTesto.MaxLength = 8000
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "GestioneAllegati"
    ''' <summary>
    ''' Fixed column layout that the other methods address by index: 0 attachment id (hidden), 1
    ''' action id (hidden), 2 delete image, 3 file name, 4 upload date, 5 full path.
    ''' </summary>
    Private Sub InitGrigliaAllegati()
        dgrAllegati.Rows.Clear()
        dgrAllegati.Columns.Clear()
        Dim stile As New DataGridViewCellStyle
        stile.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim c As New DataGridViewTextBoxColumn
        c = New DataGridViewTextBoxColumn
        c.HeaderText = "idAllegato"
        c.Visible = False
        dgrAllegati.Columns.Add(c)
        c = New DataGridViewTextBoxColumn
        c.HeaderText = "idAzione"
        c.Visible = False
        dgrAllegati.Columns.Add(c)

        Dim iimg As New DataGridViewImageColumn
        iimg.Width = 20
        iimg.Image = My.Resources.cancella
        iimg.Description = "Elimina"
        dgrAllegati.Columns.Add(iimg)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "File"
        dgrAllegati.Columns.Add(c)
        c.Width = 150
        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Data Caricamento"
        c.DefaultCellStyle = stile
        c.Width = 150
        dgrAllegati.Columns.Add(c)


        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Percorso"
        c.DefaultCellStyle = stile
        c.Width = 350
        dgrAllegati.Columns.Add(c)
    End Sub

    ''' <summary>
    ''' The parameter shadows the idazione property, so the stored procedure receives the value
    ''' passed in.
    ''' </summary>
    Private Sub LoadGrigliaAllegati(ByVal idazione As Long)
        If dgrAllegati.Columns.Count = 0 Then
            Exit Sub
        End If
        Dim datapercorso = New Setting("AllegatiFilePath")


        dgrAllegati.Rows.Clear()
        Dim ds As New DataTable
        Dim dad As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Lista_AllegatiAzione", CurrentSession.DbConnection)
        dad.SelectCommand.CommandType = CommandType.StoredProcedure
        dad.SelectCommand.Parameters.AddWithValue("@idAzione", idazione)
        dad.Fill(ds)
        Dim strFile As String = ""

        If Not ds Is Nothing Then
            If ds.Rows.Count > 0 Then
                For Each row As DataRow In ds.Rows
                    Dim riga As New DataGridViewRow
                    riga.CreateCells(dgrAllegati)
                    Dim contacolonna As Integer = 0

                    ' The stored path is relative to the attachments root, as written by the save.
                    strFile = TryParse(row("percorso"), "")
                    riga.Cells(contacolonna).Value = TryParse(row("IdAllegato"), 0)
                    contacolonna += 1
                    riga.Cells(contacolonna).Value = TryParse(row("idAzione"), 0)
                    ' Skipping two positions passes over the image column at index 2.
                    contacolonna += 2
                    ' Takes the part after the last backslash: for "Azioni\12\doc.pdf" LastIndexOf
                    ' gives 9, so Substring(10, 17 - 9 - 1) returns "doc.pdf". With no backslash,
                    ' LastIndexOf is -1 and the whole string is kept.
                    riga.Cells(contacolonna).Value = strFile.Substring(strFile.LastIndexOf("\") + 1, strFile.Length - strFile.LastIndexOf("\") - 1)
                    contacolonna += 1
                    riga.Cells(contacolonna).Value = DateOutput(row("datacaricamento"))
                    contacolonna += 1
                    ' The full path joins the AllegatiFilePath setting and the relative path;
                    ' CellClick queues this value for deletion.
                    riga.Cells(contacolonna).Value = datapercorso.getValore & strFile
                    dgrAllegati.Rows.Add(riga)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen file into foldertemp, adds a grid row with empty id cells and records its
    ''' name in ListaInsAllegati for the save.
    ''' </summary>
    Private Sub cmdInsAllegato_Click(sender As Object, e As EventArgs) Handles cmdInsAllegato.Click
        Try

            Dim strPathAllegato As String = ""
            Dim strNomeAllegato As String = ""
            Dim datapercorso = New Setting("AllegatiFilePath")
            Dim destinazione As String = foldertemp
            ofdCaricaAllegato.FileName = ""
            If ofdCaricaAllegato.ShowDialog = Windows.Forms.DialogResult.OK Then
                strPathAllegato = TryParse(ofdCaricaAllegato.FileName, "").Trim
                strNomeAllegato = IO.Path.GetFileName(strPathAllegato)

                Dim filedest As String = destinazione & strNomeAllegato
                Dim perdbDest As String = "Azioni\" & idazione.ToString & "\" & strNomeAllegato
                txtPercorsoAllegato.Text = strPathAllegato
                ' Staged files are identified by name alone, so a second file with a name already
                ' staged is refused.
                If IO.File.Exists(filedest) Or IO.File.Exists(foldertemp & strNomeAllegato) Then
                    MessageBox.Show("Attenzione file già presente, cambiare nome al file per poterlo allegare.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPercorsoAllegato.Text = ""
                    Exit Sub
                End If

                If IO.File.Exists(strPathAllegato) Then
                    If Not IO.Directory.Exists(foldertemp) Then
                        IO.Directory.CreateDirectory(foldertemp)
                    End If
                    IO.File.Copy(strPathAllegato, foldertemp & strNomeAllegato)
                    Dim riga As New DataGridViewRow
                    riga.CreateCells(dgrAllegati)
                    ' Filling starts at column 3, leaving cells 0 and 1 empty; they then read as
                    ' id 0, which the save and CellClick treat as a new attachment.
                    Dim contacolonna As Integer = 3

                    riga.Cells(contacolonna).Value = strNomeAllegato
                    contacolonna += 1
                    ' Only the date is shown; the time of day is dropped.
                    riga.Cells(contacolonna).Value = DateOutput(New Date(Now.Year, Now.Month, Now.Day))
                    contacolonna += 1
                    riga.Cells(contacolonna).Value = foldertemp & strNomeAllegato
                    dgrAllegati.Rows.Add(riga)
                    ListaInsAllegati.Add(strNomeAllegato)
                End If
            End If
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            ' The path box is emptied whether the copy succeeds, is refused or fails.
            txtPercorsoAllegato.Text = ""
        End Try
    End Sub

    Private Sub dgrAllegati_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrAllegati.CellClick
        Try
            ' Clicks on the header row have index -1 and are ignored.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            ' Column 2 is the delete image.
            If e.ColumnIndex = 2 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If
                Dim idall As Integer = TryParse(dgrAllegati.Rows(e.RowIndex).Cells(0).Value, 0)
                ' A stored attachment is only queued here; its record and file are removed at save
                ' time, and the file is queued only when the stored procedure finds no row for
                ' this action and relative path.
                If idall > 0 Then
                    ListaDelAllegati.Add(idall)
                    If TrovaAllegatoAzione("Azioni\" & idazione.ToString & "\" & TryParse(dgrAllegati.Rows(e.RowIndex).Cells(3).Value, "")) = False Then
                        ListaPercorsoAllegati.Add(TryParse(dgrAllegati.Rows(e.RowIndex).Cells(5).Value, ""))
                    End If
                Else
                    ' An attachment added in this session has only its staged copy, which is
                    ' deleted at once; its name stays in ListaInsAllegati, but the save checks
                    ' File.Exists first and skips it.
                    If IO.File.Exists(TryParse(dgrAllegati.Rows(e.RowIndex).Cells(5).Value, "")) Then
                        My.Computer.FileSystem.DeleteFile(TryParse(dgrAllegati.Rows(e.RowIndex).Cells(5).Value, ""))
                    End If
                End If
                dgrAllegati.Rows.RemoveAt(e.RowIndex)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the Sel_Azioni_ByPercorsoAllegato procedure returns any row for the
    ''' current idazione and this relative path.
    ''' </summary>
    Private Function TrovaAllegatoAzione(ByVal percorso As String) As Boolean
        Dim ds As New DataTable
        Dim dad As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_Azioni_ByPercorsoAllegato", CurrentSession.DbConnection)
        dad.SelectCommand.CommandType = CommandType.StoredProcedure
        dad.SelectCommand.Parameters.AddWithValue("@idazione", idazione)
        dad.SelectCommand.Parameters.AddWithValue("@percorso", percorso)

        dad.Fill(ds)

        If Not ds Is Nothing Then
            If ds.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' For each grid row, deletes a file with the name in cell 3 from foldertemp if one exists;
    ''' rows loaded from the database usually have none there. Errors are rethrown, and FormClosing
    ''' discards them.
    ''' </summary>
    Private Sub EliminaAllegatiTemporanei()
        Try

            For Each riga In dgrAllegati.Rows
                Dim percorso As String = TryParse(foldertemp & riga.Cells(3).Value, "")
                If IO.File.Exists(percorso) Then
                    IO.File.Delete(percorso)
                End If

            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    Private Sub btnTestoPrivacy_Click(sender As Object, e As EventArgs) Handles btnTestoPrivacy.Click
        If MessageBox.Show("Sicuro di voler inserire il testo per la privacy?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
            Exit Sub
        End If
        ' Reads Settings\privacy.set under the current directory, not under the startup path used
        ' for foldertemp, decoding it as UTF-8.
        Dim testprivacy As String = IO.File.ReadAllText(IO.Path.Combine(IO.Directory.GetCurrentDirectory, "Settings", "privacy.set"), System.Text.Encoding.UTF8)
        ' The file replaces the whole body of the editor rather than being appended to it.
        HtmlEditor1.BodyInnerHTML = testprivacy
    End Sub
End Class
