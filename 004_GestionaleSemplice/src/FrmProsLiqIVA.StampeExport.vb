' Builds PDF reports and an invoice export on the VAT settlement form from the current filters:
' year and partition, or a date range, plus the sign, amount and type filters. Each print handler
' checks those filters, builds a default file name from the period and asks for a save path. It
' then hands either the on-screen totals or the period values to a report class. The
' accountant-documents handler instead runs a stored procedure and draws each returned document
' onto its own page of one shared PdfSharp document. The export handler loads a plugin, builds
' country id lists from settings and takes a progressive number from the last export. On success
' it marks the exported invoices.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
Imports DevComponents.DotNetBar

Partial Public Class FrmProsLiqIVA
    Inherits Office2007Form

    ''' <summary>
    ''' Prints the settlement summary from the totals already shown in the form's labels, not from a
    ''' new query. SalvaDati runs first, so the current entries are saved even if the user then
    ''' cancels the page prompt or the save dialog.
    ''' </summary>
    Private Sub ProspettoLiquidazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProspettoLiquidazioneToolStripMenuItem.Click
        Try
            Dim PrgMese As Integer
            Dim PrgAnno As Integer
            Dim str As String
            Dim Consegna As Date
            Dim intPagineIniziali As UShort

            SalvaDati()
            ' A missing or non-numeric selection becomes 0, and the check below treats 0 as no
            ' period chosen.
            PrgAnno = Utility.TryParse(cboAnno.SelectedValue, 0)
            PrgMese = Utility.TryParse(cboPartizione.SelectedValue, 0)
            Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
            Dim Importo As Decimal = CType(Utility.EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0), Decimal)

            ' pnlDate.Visible is the date-mode flag kept in step with ckbSelezionaDate by its
            ' CheckedChanged handler. In date mode the year and partition may be 0. Otherwise, if
            ' either is 0, the handler returns with no message.
            If pnlDate.Visible = True Then
                Consegna = New Date(dtpDataDal.Value.Year, dtpDataDal.Value.Month, dtpDataDal.Value.Day)
                Consegna = New Date(dtpDataAl.Value.Year, dtpDataAl.Value.Month, dtpDataAl.Value.Day)
            ElseIf PrgAnno = 0 OrElse PrgMese = 0 Then
                Exit Sub
            End If

            ' Cancel returns an empty string and ends the handler without printing. Text that is
            ' not a whole number from 0 to 65535 makes the UShort conversion throw, and the Catch
            ' shows the error.
            Dim pagine As String = InputBox("Numera pagine a partire da:", Utility.projectName, "1")
            If pagine = "" Then Exit Sub
            intPagineIniziali = pagine

            'imposta il nome del PDF
            str = "Prospetto liquidazione Iva "
            ' Day and month are padded to two digits, so day 5 of month 3 becomes 05-03 followed
            ' by the year.
            If ckbSelezionaDate.Checked = True Then
                str &= ("dal " & Format(dtpDataDal.Value.Day, "00") & "-" & Format(dtpDataDal.Value.Month, "00") & "-" & dtpDataDal.Value.Year.ToString & " al " & Format(dtpDataAl.Value.Day, "00") & "-" & Format(dtpDataAl.Value.Month, "00") & "-" & dtpDataAl.Value.Year.ToString)

            Else
                ' Reached only when the date checkbox is off, which means the year/partition check
                ' above passed and cboAnno has a selected value for ToString.
                str &= (cboPartizione.Text & " " & cboAnno.SelectedValue.ToString)

            End If
            ' Only the sign combo decides the suffix; an amount typed without a sign does not add
            ' it.
            If SegnoImp <> "" Then
                str &= " (filtro importo attivo)"
            End If
            str &= ".pdf"
            ' The default folder comes from ClsCurrent.CurrentPathFilePdf. If the dialog is
            ' cancelled, nothing is printed and no message is shown.
            Dim defaultPath As String = ClsCurrent.CurrentPathFilePdf
            Dim fileDlg As New System.Windows.Forms.SaveFileDialog
            fileDlg.InitialDirectory = defaultPath
            fileDlg.Filter = "pdf files (*.pdf)|*.pdf"
            fileDlg.AddExtension = True
            fileDlg.DefaultExt = "pdf"
            fileDlg.FileName = str
            Dim result As DialogResult = fileDlg.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                ' str now holds the full chosen path rather than the suggested name, and this is
                ' the path passed to the report.
                str = fileDlg.FileName
                ' Each entry is "caption|value" taken from a label pair, and an empty string marks
                ' a row that is left out. StampaProspetto receives them in this fixed order.
                Dim voce1 As String = ""
                Dim voce2 As String = ""
                Dim voce3 As String = ""
                Dim voce4 As String = ""
                Dim voce5 As String = ""
                Dim voce6 As String = ""
                Dim voce7 As String = ""
                Dim voce8 As String = ""

                voce1 = Label4.Text & "|" & lblTotIVAdebito.Text
                voce2 = Label6.Text & "|" & lblTotIVAcredito.Text
                ' Optional rows are included only when their label parses to a non-zero amount. A
                ' label that fails to parse counts as 0 and is omitted.
                If Utility.tryparseDecimal(lblproRata.Text, 0) <> 0 Then voce3 = lnkProrata.Text & "|" & lblproRata.Text
                If Utility.tryparseDecimal(lblAcconto.Text, 0) <> 0 Then voce4 = lnkAcconto.Text & "|" & lblAcconto.Text
                If Utility.tryparseDecimal(lblSaldoPrec.Text, 0) <> 0 Then
                    voce5 = lnkSaldoPrecedente.Text & "|" & lblSaldoPrec.Text
                    ' A third field tags the previous balance: a negative SaldoPrecedente gives
                    ' "deb", while zero or positive gives "cred".
                    If SaldoPrecedente < 0 Then
                        voce5 = lnkSaldoPrecedente.Text & "|" & lblSaldoPrec.Text & "|deb"
                    Else
                        voce5 = lnkSaldoPrecedente.Text & "|" & lblSaldoPrec.Text & "|cred"
                    End If
                End If

                ' The total row is always present. A positive IvaTotale is tagged "deb", and zero
                ' or negative is tagged "cred".
                If IvaTotale > 0 Then
                    voce6 = lblDesTotIVA.Text & "|" & lblTotIVA.Text & "|deb"
                Else
                    voce6 = lblDesTotIVA.Text & "|" & lblTotIVA.Text & "|cred"
                End If

                If Utility.tryparseDecimal(lblMaggio.Text, 0) <> 0 Then voce7 = lnk_Magg.Text & "|" & lblMaggio.Text
                If Utility.tryparseDecimal(lblimpdaversare.Text, 0) <> 0 Then voce8 = lbldesimpdaversare.Text & "|" & lblimpdaversare.Text
                Dim stpPLIva As New StampaProsLiqIVA
                ' The heading argument is "partition text|year", and intPagineIniziali sets the
                ' number of the first printed page.
                stpPLIva.StampaProspetto(voce1, voce2, voce3, voce4, voce5, voce6, voce7, voce8, str, cboPartizione.Text & "|" & cboAnno.SelectedValue, intPagineIniziali)
            End If


        Catch ex As Exception
            ' This handler shows the raw message for every error, with no ### handling and no call
            ' to mostraErrore.
            MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the analytic purchase VAT register for one partition and year. The report is built by
    ''' StampaRegIvaAcq from the period, sign and amount, not from the form's labels.
    ''' </summary>
    Private Sub RegistroIvaAnaliticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistroIvaAnaliticoToolStripMenuItem.Click
        Try
            Dim PrgMese As Integer
            Dim PrgAnno As Integer
            Dim str As String

            ' Index 0 of cboTipologia is taken as "no type"; any other selection blocks this
            ' report.
            If cboTipologia.SelectedIndex <> 0 Then
                MessageBox.Show("Attenzione! Impossibile proseguire: per la stampa del registro Iva Acquisti non è possibile utilizzare il filtro tipologia. Deselezionare la tipologia e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            PrgAnno = Utility.TryParse(cboAnno.SelectedValue, 0)
            PrgMese = Utility.TryParse(cboPartizione.SelectedValue, 0)
            Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
            Dim Importo As Decimal = CType(Utility.EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0), Decimal)

            ' Date ranges are refused here because StampaRegistro is given only partition and
            ' year. A missing partition or year ends the handler silently.
            If pnlDate.Visible = True Then
                MessageBox.Show("Attenzione! Non è possibile applicare i filtri di data per tale stampa." & vbNewLine & "Deselezionare i filtri e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf PrgAnno = 0 OrElse PrgMese = 0 Then
                Exit Sub
            End If

            'imposta il nome del PDF
            str = "Registro Iva Acquisti Analitico "
            ' The date branch repeats the pattern of the other handlers. The name therefore
            ' normally takes the partition-and-year form, because date mode has already exited
            ' above.
            If ckbSelezionaDate.Checked = True Then
                str &= ("dal " & Format(dtpDataDal.Value.Day, "00") & "-" & Format(dtpDataDal.Value.Month, "00") & "-" & dtpDataDal.Value.Year.ToString & " al " & Format(dtpDataAl.Value.Day, "00") & "-" & Format(dtpDataAl.Value.Month, "00") & "-" & dtpDataAl.Value.Year.ToString)

            Else
                str &= (cboPartizione.Text & " " & cboAnno.SelectedValue.ToString)

            End If
            If SegnoImp <> "" Then
                str &= " (filtro importo attivo)"
            End If
            str &= ".pdf"
            Dim defaultPath As String = ClsCurrent.CurrentPathFilePdf
            Dim fileDlg As New System.Windows.Forms.SaveFileDialog
            fileDlg.InitialDirectory = defaultPath
            fileDlg.Filter = "pdf files (*.pdf)|*.pdf"
            fileDlg.AddExtension = True
            fileDlg.DefaultExt = "pdf"
            fileDlg.FileName = str
            Dim result As DialogResult = fileDlg.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                str = fileDlg.FileName
                Dim stpRegIva As New StampaRegIvaAcq
                ' The fifth argument picks the layout: 1 here for the analytic register, 2 in the
                ' synthetic handler. The heading string is "partition|year", the same as in the
                ' summary.
                stpRegIva.StampaRegistro(PrgMese, PrgAnno, SegnoImp, Importo, 1, cboPartizione.Text & "|" & cboAnno.SelectedValue, str)
            End If


        Catch ex As Exception
            ' A message carrying ### is shown without the marker; other errors go to
            ' Utility.mostraErrore.
            If ex.Message.IndexOf("###") > -1 Then
                MessageBox.Show(Replace(ex.Message, "###", ""), Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Utility.mostraErrore(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same checks, file-name logic and error handling as the analytic handler. The only
    ''' differences are the file name prefix and layout code 2 passed to StampaRegistro.
    ''' </summary>
    Private Sub SinteticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinteticoToolStripMenuItem.Click
        Try
            Dim PrgMese As Integer
            Dim PrgAnno As Integer
            Dim str As String

            If cboTipologia.SelectedIndex <> 0 Then
                MessageBox.Show("Attenzione! Impossibile proseguire: per la stampa del registro Iva Acquisti non è possibile utilizzare il filtro tipologia. Deselezionare la tipologia e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            PrgAnno = Utility.TryParse(cboAnno.SelectedValue, 0)
            PrgMese = Utility.TryParse(cboPartizione.SelectedValue, 0)
            Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
            Dim Importo As Decimal = CType(Utility.EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0), Decimal)

            If pnlDate.Visible = True Then
                MessageBox.Show("Attenzione! Non è possibile applicare i filtri di data per tale stampa." & vbNewLine & "Deselezionare i filtri e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf PrgAnno = 0 OrElse PrgMese = 0 Then
                Exit Sub
            End If

            'imposta il nome del PDF
            str = "Registro Iva Acquisti Sintetico "
            If ckbSelezionaDate.Checked = True Then
                str &= ("dal " & Format(dtpDataDal.Value.Day, "00") & "-" & Format(dtpDataDal.Value.Month, "00") & "-" & dtpDataDal.Value.Year.ToString & " al " & Format(dtpDataAl.Value.Day, "00") & "-" & Format(dtpDataAl.Value.Month, "00") & "-" & dtpDataAl.Value.Year.ToString)

            Else
                str &= (cboPartizione.Text & " " & cboAnno.SelectedValue.ToString)

            End If
            If SegnoImp <> "" Then
                str &= " (filtro importo attivo)"
            End If
            str &= ".pdf"
            Dim defaultPath As String = ClsCurrent.CurrentPathFilePdf
            Dim fileDlg As New System.Windows.Forms.SaveFileDialog
            fileDlg.InitialDirectory = defaultPath
            fileDlg.Filter = "pdf files (*.pdf)|*.pdf"
            fileDlg.AddExtension = True
            fileDlg.DefaultExt = "pdf"
            fileDlg.FileName = str
            Dim result As DialogResult = fileDlg.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                str = fileDlg.FileName
                Dim stpRegIva As New StampaRegIvaAcq
                ' Layout code 2 selects the synthetic register in StampaRegistro.
                stpRegIva.StampaRegistro(PrgMese, PrgAnno, SegnoImp, Importo, 2, cboPartizione.Text & "|" & cboAnno.SelectedValue, str)
            End If


        Catch ex As Exception
            If ex.Message.IndexOf("###") > -1 Then
                MessageBox.Show(Replace(ex.Message, "###", ""), Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Utility.mostraErrore(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Collects every document of the period into one PDF, one page per row of
    ''' Sel_Lista_Documenti_LiquidazioneIVA, then saves it and opens it.
    ''' </summary>
    Private Sub DocumentiPerCommercialistaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentiPerCommercialistaToolStripMenuItem.Click
        Try
            Dim PrgAnno As Integer = Utility.TryParse(cboAnno.SelectedValue, 0)
            Dim PrgMese As Integer = Utility.TryParse(cboPartizione.SelectedValue, 0)
            Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
            Dim Importo As Decimal = CType(Utility.EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0), Decimal)
            Dim Tipologia As Integer
            Dim Consegna As Date
            Dim ConsegnaAl As Date

            ' The type filter is the Key of the selected KeyValuePair. With nothing selected,
            ' Tipologia stays 0 and is still sent to the procedure.
            If cboTipologia.SelectedItem IsNot Nothing Then Tipologia = CType(DirectCast(cboTipologia.SelectedItem, KeyValuePair).Key, Integer)

            ' Both bounds are rebuilt from year, month and day, so any time part of the pickers is
            ' dropped before they reach the query.
            If pnlDate.Visible = True Then
                Consegna = New Date(dtpDataDal.Value.Year, dtpDataDal.Value.Month, dtpDataDal.Value.Day)
                ConsegnaAl = New Date(dtpDataAl.Value.Year, dtpDataAl.Value.Month, dtpDataAl.Value.Day)
            ElseIf PrgAnno = 0 OrElse PrgMese = 0 Then
                Exit Sub
            End If

            'imposta il nome del PDF
            Dim strNomeFile As String = "Documenti per Commercialista "
            If ckbSelezionaDate.Checked = True Then
                strNomeFile &= ("dal " & Format(dtpDataDal.Value.Day, "00") & "-" & Format(dtpDataDal.Value.Month, "00") & "-" & dtpDataDal.Value.Year.ToString & " al " & Format(dtpDataAl.Value.Day, "00") & "-" & Format(dtpDataAl.Value.Month, "00") & "-" & dtpDataAl.Value.Year.ToString)

            Else
                strNomeFile &= (cboPartizione.Text & " " & cboAnno.SelectedValue.ToString)

            End If
            If SegnoImp <> "" Then
                strNomeFile &= " (filtro importo attivo)"
            End If
            strNomeFile &= ".pdf"
            Dim defaultPath As String = ClsCurrent.CurrentPathFilePdf
            Dim fileDlg As New System.Windows.Forms.SaveFileDialog
            fileDlg.InitialDirectory = defaultPath
            fileDlg.Filter = "pdf files (*.pdf)|*.pdf"
            fileDlg.AddExtension = True
            fileDlg.DefaultExt = "pdf"
            fileDlg.FileName = strNomeFile
            Dim result As DialogResult = fileDlg.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                strNomeFile = fileDlg.FileName

                Dim ds As New DataSet
                ' The procedure always receives all seven parameters. In partition mode both date
                ' bounds are DBNull and are not omitted, while partition and year are sent in
                ' every case.
                Dim da As New MySqlDataAdapter("Sel_Lista_Documenti_LiquidazioneIVA", CurrentSession.DbConnection)
                da.SelectCommand.CommandType = CommandType.StoredProcedure
                da.SelectCommand.Parameters.AddWithValue("@Partizione", PrgMese)
                da.SelectCommand.Parameters.AddWithValue("@Anno", PrgAnno)
                da.SelectCommand.Parameters.AddWithValue("@Segno", SegnoImp)
                da.SelectCommand.Parameters.AddWithValue("@Importo", Importo)
                da.SelectCommand.Parameters.AddWithValue("@Tipologia", Tipologia)
                If pnlDate.Visible Then
                    da.SelectCommand.Parameters.AddWithValue("@datdal", Consegna)
                    da.SelectCommand.Parameters.AddWithValue("@datal", ConsegnaAl)
                Else
                    da.SelectCommand.Parameters.AddWithValue("@datdal", DBNull.Value)
                    da.SelectCommand.Parameters.AddWithValue("@datal", DBNull.Value)
                End If
                da.Fill(ds)

                ' Only the first result table is read. The wait cursor is reset in Finally even if
                ' drawing fails.
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                    Cursor = Cursors.WaitCursor


                    'apre un pdf, pagina per pagina aggiunge i documenti
                    Dim ordine As Object
                    Dim pdfpage As PdfSharp.Pdf.PdfPage
                    Dim xg As PdfSharp.Drawing.XGraphics
                    Dim bas As Bas_Valute
                    Dim repo As RepoValute

                    Dim stpDaly As New StampaDocumentiDaLayout
                    Dim pdfdoc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()

                    ' Each row opens a new page and a new XGraphics. StampaDocumento draws onto
                    ' that page of the shared pdfdoc, so rows appear in the order the procedure
                    ' returns them.
                    For Each ordine In ds.Tables(0).Rows

                        pdfpage = pdfdoc.AddPage()
                        xg = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfpage)
                        bas = New Bas_Valute
                        repo = New RepoValute

                        ' The currency symbol is looked up per row from idvaluta and stored on the
                        ' shared stpDaly before drawing. It falls back to "€" when Simbolo does
                        ' not yield a value.
                        bas = repo.getValutaById(Utility.TryParse(ordine("idvaluta"), 0))
                        stpDaly.valuta = Utility.TryParse(bas.Simbolo, "€")
                        stpDaly.StampaDocumento(ordine("idOrdine"), ordine("idTipologia"), strNomeFile, pdfdoc, pdfpage, xg, 0, True)

                    Next

                    'finisce con il salvataggio e l'apertura pdf
                    Cursor = Cursors.Default
                    ' The file is written only after all rows are drawn. Process.Start then opens
                    ' it with the program associated with .pdf files.
                    pdfdoc.Save(strNomeFile)
                    Process.Start(strNomeFile)

                End If
            End If


        Catch ex As Exception
            ' A message carrying the ### marker is shown with the marker removed; any other
            ' exception goes to mostraErrore.
            If ex.Message.IndexOf("###") > -1 Then
                MessageBox.Show(Replace(ex.Message, "###", ""), Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Utility.mostraErrore(ex)
            End If
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the lists through Load_Lsw; no filter values are read here.
    ''' </summary>
    Private Sub AggiornaLista_CheckedChanged(sender As Object, e As EventArgs)
        'imposta i totali
        Load_Lsw()
    End Sub


    ''' <summary>
    ''' Changing the type filter reloads the lists at once, without waiting for the refresh button.
    ''' </summary>
    Private Sub cboTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipologia.SelectedIndexChanged
        'Aggiorna listview
        Load_Lsw()
    End Sub


    ''' <summary>
    ''' Date mode disables the partition and year combos and shows pnlDate. The other handlers test
    ''' pnlDate.Visible, so this toggle decides which filter they use.
    ''' </summary>
    Private Sub ckbSelezionaDate_CheckedChanged(sender As Object, e As EventArgs) Handles ckbSelezionaDate.CheckedChanged
        'l'utente ha deciso di agire per date piuttosto che per partizione
        If ckbSelezionaDate.Checked Then
            pnlDate.Visible = True
            cboPartizione.Enabled = False
            cboAnno.Enabled = False
        Else
            pnlDate.Visible = False
            cboPartizione.Enabled = True
            cboAnno.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the lists with whatever filters are currently set.
    ''' </summary>
    Private Sub btnAggiornaListe_Click(sender As Object, e As EventArgs) Handles btnAggiornaListe.Click
        'aggiorna le liste con i nuovi criteri di ricerca
        Load_Lsw()
    End Sub

    ''' <summary>
    ''' Returns False, after a message, only in date mode when the end date is before the start date
    ''' by at least one day. Equal dates pass, and partition mode always passes.
    ''' </summary>
    Private Function ControllaDate() As Boolean
        Dim ValoriOK As Boolean = False
        If pnlDate.Visible Then
            If DateAndTime.DateDiff(DateInterval.Day, dtpDataDal.Value, dtpDataAl.Value) < 0 Then
                MessageBox.Show("Data Al minore di Data Dal. ", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ValoriOK = False
            Else
                ValoriOK = True
            End If
        Else
            ValoriOK = True
        End If
        Return ValoriOK
    End Function

    ''' <summary>
    ''' The plugin is loaded before the Try, so a failure while loading it is not caught by this
    ''' handler's Catch and the cursor reset.
    ''' </summary>
    Private Sub ExportFattureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportFattureToolStripMenuItem.Click
        ptrPlugin = Utility.LoadAssemblyExportFatturePCH4(Application.StartupPath & "\PluginIterfaceExportFatture.dll")
        Try
            ' Nothing is exported when the sales grid has no rows.
            If dgrVendite.Rows.Count <= 0 Then Exit Sub

            ' Any sign or amount filter blocks the export, checked through ControllaSegnoImporto.
            If ControllaSegnoImporto() Then
                MessageBox.Show("Attenzione! Non è possibile applicare i filtri ""Segno"" ed ""Importo"" per l'export verso il Commercialista." & vbNewLine & "Deselezionare i filtri e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If cboTipologia.SelectedIndex <> 0 Then
                MessageBox.Show("Attenzione! Impossibile proseguire: per la stampa del registro Iva Acquisti non è possibile utilizzare il filtro tipologia. Deselezionare la tipologia e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim PrgAnno As Integer = Utility.TryParse(cboAnno.SelectedValue, 0)
            Dim PrgMese As Integer = Utility.TryParse(cboPartizione.SelectedValue, 0)
            Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
            Dim Importo As Decimal = CType(Utility.EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0), Decimal)

            Dim Consegna As Date
            Dim Consegnaal As Date

            ' In partition mode Consegna and Consegnaal keep the default Date value and are still
            ' passed to the plugin.
            If pnlDate.Visible = True Then
                Consegna = New Date(dtpDataDal.Value.Year, dtpDataDal.Value.Month, dtpDataDal.Value.Day)
                Consegnaal = New Date(dtpDataAl.Value.Year, dtpDataAl.Value.Month, dtpDataAl.Value.Day)
            ElseIf PrgAnno = 0 OrElse PrgMese = 0 Then
                Exit Sub
            End If

            ' Settings used here: PCH4FilePath sets the output folder, and two settings hold
            ' comma-separated country ids.
            Dim PchIvaPath As New Setting("PCH4FilePath")
            Dim esito As String = ""
            Dim DatasetResult As New DataSet
            Dim NotAllowed As Boolean = False
            Dim NotAllowedSingle As Boolean = False
            Dim NoList As String = ""
            Dim listCE As New List(Of Integer)
            Dim listEXC As New List(Of Integer)
            Dim cecelle As New Setting("PCH4NazCEId")
            Dim execelle As New Setting("PCH4NazEXCId")
            Dim strCE As String
            Dim strEXC As String
            strCE = cecelle.getValore
            strEXC = execelle.getValore
            ' A value such as "3,7,x" yields the ids 3, 7 and 0, because an entry that does not
            ' parse becomes 0 and is still added.
            If Utility.TryParse(strCE, "") <> "" Then
                'costruisco la lista delle nazioni cessionaria
                Dim ListaCe() = strCE.Split(",")
                For Each nazcessionaria As String In ListaCe
                    listCE.Add(Utility.TryParse(nazcessionaria, 0))
                Next
            End If
            If Utility.TryParse(strEXC, "") <> "" Then
                'costruisco la lista delle nazioni cessionaria
                Dim ListaExc() = strEXC.Split(",")
                For Each nazcessionaria As String In ListaExc
                    listEXC.Add(Utility.TryParse(nazcessionaria, 0))
                Next
            End If

            Dim risp As Integer
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            risp = 0
            ' The progressive number is computed before the export runs and passed to the plugin
            ' as risp.
            risp = CalcolaProgressivoExport()

            ' NotAllowedSingle, NotAllowed, NoList and DatasetResult are read after this call, so
            ' the code relies on the plugin filling them. esito is used as the path of the created
            ' file. When PCH4FilePath is empty, the folder falls back to ExpPCH4 under the startup
            ' path.
            esito = ptrPlugin.Export(CurrentSession.DbConnection, listCE, listEXC, PrgMese, PrgAnno, Consegna, Consegnaal, Utility.BoolToInt(ckbRiesporta.Checked, 0), Utility.TryParse(PchIvaPath.getValore(), Application.StartupPath & "\ExpPCH4\"), risp, NotAllowedSingle, NotAllowed, NoList, DatasetResult)
            If NotAllowed Then
                ' The error log path is built from NoList: its first 8 characters name the
                ' subfolder and the full value forms ErrLog_<NoList>.txt.
                MessageBox.Show("Export non riuscito." & vbNewLine & "Bonificare gli errori mostrati nel file: " & Utility.TryParse(PchIvaPath.getValore(), Application.StartupPath & "\ExpPCH4\") & "\" & Strings.Left(NoList, 8) & "\" & "ErrLog_" & NoList & ".txt, quindi riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' InStr gives the 1-based position of "\ft.dat", so Left keeps the path up to and
                ' including that backslash. For example, "...\abc\ft.dat" becomes "...\abc\", and
                ' that folder is then deleted recursively.
                IO.Directory.Delete(Strings.Left(esito, InStr(esito, "\ft.dat")), True)
            ElseIf NotAllowedSingle Then
                MessageBox.Show("Tutte le fatture risultano precedentemente esportate. Export non effettuato.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Only a successful export marks invoices as exported and refreshes
                ' txt_UltimoExport, which rereads the latest export value.
                AggiornaFattureEsportate(DatasetResult, NoList)
                MessageBox.Show("Fatture esportate con successo." & vbNewLine & "Il file di export creato è al seguente indirizzo: " & esito, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_UltimoExport.Text = UltimoExport()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the sign combo has any text or the amount box has non-blank text. An
    ''' amount made only of spaces counts as empty.
    ''' </summary>
    Private Function ControllaSegnoImporto() As Boolean
        Dim rit As Boolean = False
        Dim SegnoImp As String = Utility.TryParse(cboSegnoImporto.Text, "")
        Dim Importo As String = txt_Importo.Text.Trim

        If SegnoImp <> "" Or Importo <> "" Then
            rit = True
        End If
        Return rit

    End Function

    ''' <summary>
    ''' Takes the first column of the first row from Sel_DatExportPCH4 and reads its last two
    ''' characters as a counter. For example, a value ending in 07 gives 8, one ending in 99 wraps
    ''' to 0 and gives 1, and no row uses "0000000000" and gives 1. Non-numeric final characters
    ''' make CInt throw, and the error goes back to the caller.
    ''' </summary>
    Private Function CalcolaProgressivoExport() As Integer
        Dim PchValue As Integer
        Try
            Dim PchStr As String
            Dim DataSet As New DataSet
            Dim cmdDatas As New MySqlDataAdapter("Sel_DatExportPCH4", CurrentSession.DbConnection)
            cmdDatas.SelectCommand.CommandType = CommandType.StoredProcedure

            cmdDatas.Fill(DataSet)
            If Utility.DatasetIsFull(DataSet) Then
                PchStr = DataSet.Tables(0).Rows(0)(0).ToString
            Else
                PchStr = "0000000000"

            End If

            PchValue = CInt(Strings.Right(PchStr, 2))
            If PchValue = 99 Then PchValue = 0
            Return PchValue + 1
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reads the same value as CalcolaProgressivoExport and shows it as the first 8 characters, a
    ''' dash and the last 2, so "ABCDEFGH12" becomes "ABCDEFGH-12". It returns an empty string when
    ''' the procedure gives no row.
    ''' </summary>
    Private Function UltimoExport() As String
        Try
            Dim PchStr As String = ""
            Dim DataSet As New DataSet
            Dim cmdDatas As New MySqlDataAdapter("Sel_DatExportPCH4", CurrentSession.DbConnection)
            cmdDatas.SelectCommand.CommandType = CommandType.StoredProcedure

            cmdDatas.Fill(DataSet)
            If Utility.DatasetIsFull(DataSet) Then
                PchStr = DataSet.Tables(0).Rows(0)(0).ToString
                PchStr = Strings.Left(PchStr, 8) & "-" & Strings.Right(PchStr, 2)
            End If
            Return PchStr
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
