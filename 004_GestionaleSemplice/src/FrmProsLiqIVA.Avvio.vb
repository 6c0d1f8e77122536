' Builds the screen for printing the sales VAT register (Registro Iva Vendite). On load it sets
' the date pickers, fills the customer-type combo and the other lists, and wires the amount and
' sign filters to AggiornaLista_CheckedChanged. It also builds a print menu with an
' Analitico/Sintetico pair for the whole register plus one pair per sales numbering series. Both
' print handlers read the same filters and take the series name from the clicked item's Tag. They
' then suggest a PDF name, ask for a destination and pass everything to
' StampaRegIvaVendite.StampaRegistro with mode 1 (analytic) or 2 (summary).
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels

Partial Public Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Form_Load() Handles MyBase.Load
        Try

            ' Both pickers start at today with no time part, so the range initially covers a
            ' single day.
            dtpDataAl.Value = New Date(Today.Year, Today.Month, Today.Day)
            dtpDataDal.Value = New Date(Today.Year, Today.Month, Today.Day)
            ' The checkbox handler is called directly with Nothing arguments so that whatever it
            ' does on a change is applied once to the initial checkbox state.
            Me.ckbSelezionaDate_CheckedChanged(Nothing, Nothing)

            InitListe()
            LoadDropDown()
            LoadNumerazionivendite()
            LoadTipologiaClienti()
            ' Text changes in the amount box and changes of the sign combo both go to the same
            ' handler, so editing either filter re-runs it.
            AddHandler txt_Importo.TextChanged, AddressOf AggiornaLista_CheckedChanged
            AddHandler cboSegnoImporto.SelectedIndexChanged, AddressOf AggiornaLista_CheckedChanged
            AddHandler txt_Importo.KeyPress, AddressOf TextBox_KeyPressDecimal
            AddHandler txt_Importo.Enter, AddressOf TextBox_EnterEuro
            AddHandler txt_Importo.Leave, AddressOf TextBox_LeaveEuro

            ' The export menu, re-export checkbox and last-export fields stay hidden on this form
            ' whatever the designer sets.
            ExportFattureToolStripMenuItem.Visible = False
            ckbRiesporta.Visible = False

            lbl_UltimoExport.Visible = False
            txt_UltimoExport.Visible = False

        Catch ex As Exception
            mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the customer-type combo with key/value pairs: a blank entry with key "-1" followed by
    ''' keys "0" to "2". The print handlers read the selected Key as an Integer, so choosing
    ''' "Società" yields 2 and the blank entry yields -1. Any exception is swallowed without a
    ''' message, leaving the combo partly filled.
    ''' </summary>
    Public Sub LoadTipologiaClienti()
        Try
            Me.cboTipologia.Items.Clear()
            Me.cboTipologia.DisplayMember = "Value"
            Me.cboTipologia.ValueMember = "Key"
            Me.cboTipologia.Items.Add(New GestionaleSempliceDataModels.PrivateModels.KeyValuePair() With {
                                    .Key = "-1",
                                    .Value = ""
            })
            Me.cboTipologia.Items.Add(New GestionaleSempliceDataModels.PrivateModels.KeyValuePair() With {
                                    .Key = "0",
                                    .Value = "Privato"
                })
            Me.cboTipologia.Items.Add(New GestionaleSempliceDataModels.PrivateModels.KeyValuePair() With {
                                    .Key = "1",
                                    .Value = "Ditta Individuale"
                })
            Me.cboTipologia.Items.Add(New GestionaleSempliceDataModels.PrivateModels.KeyValuePair() With {
                                    .Key = "2",
                                    .Value = "Società"
            })

            ' The blank entry is selected by default, so prints start with type -1.
            Me.cboTipologia.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends print submenus to StampaToolStripMenuItem, so each call adds another set; it runs
    ''' once from Form_Load. With two series, the menu gains three submenus: the total register and
    ''' one per series. Each submenu holds an Analitico and a Sintetico item that share the two
    ''' handlers below.
    ''' </summary>
    Private Sub LoadNumerazionivendite()
        Try
            ''STAMPE REGISTRO
            Dim listaRegistriIVAVendite = (New RepoNumerazioneDocumenti).getNumerazioneDocumentiRegistroVendite
            Dim _miniStampavenditeTot = New ToolStripMenuItem("Registro Iva Vendite Totale")
            Dim miniStampavendAnal = New ToolStripMenuItem("Analitico")
            Dim miniStampavendSin = New ToolStripMenuItem("Sintetico")
            AddHandler miniStampavendAnal.Click, AddressOf OnClickVenditeAnalitico
            AddHandler miniStampavendSin.Click, AddressOf OnClickVenditeSintetico
            ' An empty Tag marks the whole register; the handlers add a "(prot. …)" suffix to the
            ' file name only when the Tag is non-empty.
            miniStampavendAnal.Tag = ""
            miniStampavendSin.Tag = ""
            _miniStampavenditeTot.DropDownItems.Add(miniStampavendAnal)
            _miniStampavenditeTot.DropDownItems.Add(miniStampavendSin)
            StampaToolStripMenuItem.DropDownItems.Add(_miniStampavenditeTot)
            For Each iva As NumerazioneDocumenti In listaRegistriIVAVendite
                Dim _miniStampavendite = New ToolStripMenuItem("Registro Iva Vendite " + iva.NameNumDoc)
                Dim miniStampavendAnal2 = New ToolStripMenuItem("Analitico")
                Dim miniStampavendSin2 = New ToolStripMenuItem("Sintetico")

                AddHandler miniStampavendAnal2.Click, AddressOf OnClickVenditeAnalitico
                AddHandler miniStampavendSin2.Click, AddressOf OnClickVenditeSintetico
                ' The series name travels in the Tag and becomes nomeRegistro in the click
                ' handler.
                miniStampavendAnal2.Tag = iva.NameNumDoc
                miniStampavendSin2.Tag = iva.NameNumDoc
                _miniStampavendite.DropDownItems.Add(miniStampavendAnal2)
                _miniStampavendite.DropDownItems.Add(miniStampavendSin2)
                StampaToolStripMenuItem.DropDownItems.Add(_miniStampavendite)

            Next

        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the analytic register for the series in the clicked item's Tag. The steps are:
    ''' collect filters, validate, build a suggested name, ask for a path, then print. Exceptions
    ''' whose message contains "###" are shown as plain messages with the marker removed; all others
    ''' go to mostraErrore.
    ''' </summary>
    Private Sub OnClickVenditeAnalitico(sender As Object, e As EventArgs)
        Try
            ' A missing or unparsable year or partition becomes 0, which makes the handler exit
            ' silently further down.
            Dim idAnno As Integer = TryParse(cboAnno.SelectedValue, 0)
            Dim idPartizione As Integer = TryParse(cboPartizione.SelectedValue, 0)
            Dim segnoImporto = TryParse(cboSegnoImporto.Text, "")
            Dim importo As Decimal = EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0)
            Dim idTipologia As Integer
            ' When no item is selected, idTipologia stays 0, the same value as the "Privato" key;
            ' the blank entry gives -1 instead.
            If cboTipologia.SelectedItem IsNot Nothing Then
                idTipologia = CType(cboTipologia.SelectedItem, KeyValuePair).Key
            End If

            ' The sender must be one of the menu items built in LoadNumerazionivendite, whose Tag
            ' is always set to a string.
            Dim nomeRegistro = CType(sender, ToolStripMenuItem).Tag.ToString

            ' Printing is refused while the date panel is visible; the user must hide the date
            ' filters first.
            If pnlDate.Visible = True Then
                MessageBox.Show("Attenzione! Non è possibile applicare i filtri di data per tale stampa." + vbCrLf + "Deselezionare i filtri e riprovare.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If idAnno = 0 OrElse idPartizione = 0 Then
                Exit Sub
            End If

            Dim fileName As String = "Registro Iva vendite Analitico "

            If ckbSelezionaDate.Checked = True Then
                ' Date names use dd-MM-yyyy for each end of the range, with the day and month
                ' zero-padded to two digits.
                fileName += "dal " + Format(dtpDataDal.Value.Day, "00") + "-" + Format(dtpDataDal.Value.Month, "00") + "-" + dtpDataDal.Value.Year.ToString + " al " + Format(dtpDataAl.Value.Day, "00") + "-" + Format(dtpDataAl.Value.Month, "00") + "-" + dtpDataAl.Value.Year.ToString
            Else
                ' Otherwise the name uses the partition's display text, a space, then the year
                ' combo's value.
                fileName += cboPartizione.Text + " " + cboAnno.SelectedValue.ToString
            End If

            If segnoImporto <> "" Then fileName += " (filtro importo attivo)"
            fileName += ".pdf"

            If nomeRegistro <> "" Then
                ' ".pdf" is replaced by " (prot. <series>).pdf", so the suffix lands before the
                ' extension. For a series S, "… P1 X.pdf" becomes "… P1 X (prot. S).pdf".
                fileName = Replace(fileName, ".pdf", " (prot. " + SostituisciCarattereSpeciale(nomeRegistro) + ").pdf")
            End If

            'sfoglio cartelle
            Dim _percorso As String = ClsCurrent.CurrentPathFilePdf
            Dim _fileBrowser As New SaveFileDialog
            _fileBrowser.InitialDirectory = _percorso
            _fileBrowser.Filter = "pdf files (*.pdf)|*.pdf"
            _fileBrowser.AddExtension = True
            _fileBrowser.DefaultExt = "pdf"
            _fileBrowser.FileName = fileName

            ' Cancelling the dialog prints nothing and shows no message.
            If Not _fileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'ne seleziona nessuno
            Else
                fileName = _fileBrowser.FileName
                Dim StampaRegIva As New StampaRegIvaVendite
                ' Mode 1 selects the analytic layout. The argument before the path is "partition
                ' text|year value", formed from the same combos as the file name.
                StampaRegIva.StampaRegistro(idPartizione, idAnno, segnoImporto, importo, idTipologia, nomeRegistro, 1, cboPartizione.Text + "|" & cboAnno.SelectedValue, fileName)
            End If

        Catch ex As Exception
            ' The "###" marker separates messages meant for the user from unexpected errors.
            If ex.Message.IndexOf("###") > -1 Then
                MessageBox.Show(Replace(ex.Message, "###", ""), projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                mostraErrore(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the analytic handler, differing only in the file name prefix and in passing mode 2
    ''' to StampaRegistro; changes to filters or validation should be kept in step between the two.
    ''' </summary>
    Private Sub OnClickVenditeSintetico(sender As Object, e As EventArgs)
        Try
            Dim idAnno As Integer = TryParse(cboAnno.SelectedValue, 0)
            Dim idPartizione As Integer = TryParse(cboPartizione.SelectedValue, 0)
            Dim segnoImporto = TryParse(cboSegnoImporto.Text, "")
            Dim importo As Decimal = EuroIn(Utility.tryparseDecimal(txt_Importo.Text, 0), 0)
            Dim idTipologia As Integer
            If cboTipologia.SelectedItem IsNot Nothing Then
                idTipologia = CType(cboTipologia.SelectedItem, KeyValuePair).Key
            End If
            Dim nomeRegistro = CType(sender, ToolStripMenuItem).Tag.ToString

            If pnlDate.Visible = True Then
                MessageBox.Show("Attenzione! Non è possibile applicare i filtri di data per tale stampa." + vbCrLf + "Deselezionare i filtri e riprovare.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Same silent exit as the analytic print when the year or partition is missing.
            If idAnno = 0 OrElse idPartizione = 0 Then
                Exit Sub
            End If

            Dim fileName As String = "Registro Iva vendite Sintetico "

            If ckbSelezionaDate.Checked = True Then
                fileName += "dal " + Format(dtpDataDal.Value.Day, "00") + "-" + Format(dtpDataDal.Value.Month, "00") + "-" + dtpDataDal.Value.Year.ToString + " al " + Format(dtpDataAl.Value.Day, "00") + "-" + Format(dtpDataAl.Value.Month, "00") + "-" + dtpDataAl.Value.Year.ToString
            Else
                fileName += cboPartizione.Text + " " + cboAnno.SelectedValue.ToString
            End If


            If segnoImporto <> "" Then fileName += " (filtro importo attivo)"
            fileName += ".pdf"
            If nomeRegistro <> "" Then

                ' Special characters are replaced here with SostituisciCarattereSpeciale, as in the
                ' analytic print, so the two prints suggest the same suffix for the same series.
                fileName = Replace(fileName, ".pdf", " (prot. " + SostituisciCarattereSpeciale(nomeRegistro) + ").pdf")
            End If
            'sfoglio cartelle
            Dim _percorso As String = ClsCurrent.CurrentPathFilePdf
            Dim _fileBrowser As New SaveFileDialog
            _fileBrowser.InitialDirectory = _percorso
            _fileBrowser.Filter = "pdf files (*.pdf)|*.pdf"
            _fileBrowser.AddExtension = True
            _fileBrowser.DefaultExt = "pdf"
            _fileBrowser.FileName = fileName

            If Not _fileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'ne seleziona nessuno
            Else
                fileName = _fileBrowser.FileName
                Dim StampaRegIva As New StampaRegIvaVendite
                ' Mode 2 selects the summary layout; the other arguments match the analytic call.
                StampaRegIva.StampaRegistro(idPartizione, idAnno, segnoImporto, importo, idTipologia, nomeRegistro, 2, cboPartizione.Text + "|" & cboAnno.SelectedValue, fileName)
            End If
        Catch ex As Exception
            If ex.Message.IndexOf("###") > -1 Then
                MessageBox.Show(Replace(ex.Message, "###", ""), projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                mostraErrore(ex)
            End If
        End Try
    End Sub

End Class
