' Welcome page that opens inside the Main MDI window and acts as a dashboard. On load it saves the
' firstStep setting, builds and fills the action grid, shows the company settings and logo, and
' checks the license to show trial or expiry notices. Buttons either open editors as modal dialogs
' (client, invoice, purchase invoice, action) or hide this page and show a shared list form
' maximized under Main. The column order built in InitGriglia must match the cell indexes written
' in LoadAzioni and read by the double-click handler.
Imports DevComponents.DotNetBar
Imports GestionaleSempliceDataModels
Imports System.IO
Imports GSBLL
Imports JalleNor
Imports PluginIterfaceExportFatture
Imports BN.B2B.Library.InvoicingBaseTypes
Imports GestionaleSemplice.Utility
Imports System.Drawing.Printing
Imports System.Drawing

Public Class Benvenuto
    ''' <summary>
    ''' Created with the value "False" and saved again on every load of this form.
    ''' </summary>
    Dim firstStep As New Setting("firstStep", "False")
    ''' <summary>
    ''' The logo path is read once, when the form is created, and every later File.Exists check uses
    ''' that stored value.
    ''' </summary>
    Dim immagine = CurrentPathImgAziendale

    ''' <summary>
    ''' InitGriglia must run before LoadAzioni, because LoadAzioni builds each row's cells from the
    ''' grid's existing columns. The later steps are wrapped in Try, so a failing setting or image
    ''' read is passed to mostraErrore, and any label not yet filled keeps its designer text.
    ''' </summary>
    Private Sub Benvenuto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.MdiParent = Main
        Me.WindowState = FormWindowState.Maximized
        firstStep.save()
        InitGriglia()
        LoadAzioni()
        Try
            Me.WindowState = FormWindowState.Maximized
            Dim azienda As New Setting
            Dim denominazione As New Setting("denominazione")
            Dim sottotitolo As New Setting("sottotitolo")
            Dim indirizzo As New Setting("indirizzo")
            Dim cap As New Setting("cap")
            Dim citta As New Setting("citta")
            Dim pIva As New Setting("pIva")
            Dim provincia As New Setting("provincia")
            Dim codFiscale As New Setting("codFiscale")
            Dim tel As New Setting("tel")
            Dim fax As New Setting("fax")
            Dim email As New Setting("email")
            Dim homepage As New Setting("homepage")
            Dim tipologiaAttivita As New Setting("tipologia")
            Dim sampleSetting As New Setting("licenza")
            Dim sampleSetting2 As New Setting("licenzaNumber")

            'aziendadatiprincipali
            lblDenominazione.Text = denominazione.getValore
            lblSottotitolo.Text = sottotitolo.getValore
            ' An empty value, "False" or the input placeholder all count as no subtitle, and the
            ' label then shows a hint instead.
            If sottotitolo.getValore = "False" Or sottotitolo.getValore = "" Or sottotitolo.getValore = "Inserisci una Breve descrizione.." Then lblSottotitolo.Text = "Non hai inserito un sottotitolo"
            lblIndirizzo.Text = "Indirizzo: " & indirizzo.getValore & " Cap " & cap.getValore & " Città: " & citta.getValore & " provincia: " & provincia.getValore
            lblPartIva.Text = "Partita Iva: " & pIva.getValore
            lblCodFiscale.Text = "Codice Fiscale: " & codFiscale.getValore
            ' The activity type is stored as text joined by dashes, and only the part after the
            ' first dash is shown. For example, "3-Commercio" displays "Commercio". If there is no
            ' dash, Split(...)(1) throws and the Catch shows the caption alone. When the TryParse
            ' check returns an empty result, the label is left unchanged.
            If tipologiaAttivita.getValore = "False" Or tipologiaAttivita.getValore = "" Then
                lblattivita.Text = "Tipo di Attività: "
            Else
                Dim sValue = tipologiaAttivita.getValore
                If Not TryParse(sValue, "") = "" Then
                    Try
                        lblattivita.Text = "Tipo di Attività: " & Split(sValue, "-")(1)
                    Catch ex As Exception
                        lblattivita.Text = "Tipo di Attività: "
                    End Try
                End If
            End If
            ' The same "" or "False" rule applies to each contact field: in either case only the
            ' caption is shown, with no value.
            If tel.getValore = "" Or tel.getValore = "False" Then lbltel.Text = "Telefono: " Else lbltel.Text = "Telefono: " & tel.getValore
            If email.getValore = "" Or email.getValore = "False" Then lblemal.Text = "Email: " Else lblemal.Text = "Email: " & email.getValore
            If fax.getValore = "" Or fax.getValore = "False" Then lblfax.Text = "Fax: " Else lblfax.Text = "Fax: " & fax.getValore
            If homepage.getValore = "" Or homepage.getValore = "False" Then lblwebsite.Text = "Sito web: " Else lblwebsite.Text = "Sito web: " & homepage.getValore

            ' A missing logo file falls back to the bundled file resource.
            If Not File.Exists(immagine) Then
                logoAzienda.Image = My.Resources.file
            Else
                logoAzienda.Image = Image.FromFile(immagine)
            End If
            ' The logo is read again through a stream and copied into a new Bitmap, so the
            ' PictureBox holds its own copy instead of an image tied to the stream. The image it
            ' replaces is disposed only after the swap.
            If File.Exists(immagine) Then
                Dim imgAziendale As FileStream
                imgAziendale = New FileStream(immagine, FileMode.Open, FileAccess.Read)
                Dim logoPrecedente = logoAzienda.Image
                Using logoStream = Image.FromStream(imgAziendale)
                    logoAzienda.Image = New Bitmap(logoStream)
                End Using
                If logoPrecedente IsNot Nothing Then logoPrecedente.Dispose()
                imgAziendale.Close()
            End If

            ' The license result is read as a number. 0 shows the trial panel. 1 to 4 shows the
            ' expiry warning: for example, 3 hides the trial panel and shows the warning. A
            ' negative value marks the license as expired and shows the reactivation menu item in
            ' Main. A value of 5 or more shows neither notice.
            Dim InfoLicenze = License.License.Validagg(projectkey, VersioneInUso)

            If InfoLicenze = 0 Then
                pnlTrial.Visible = True
            Else
                pnlTrial.Visible = False
            End If

            If (InfoLicenze) < 5 AndAlso (InfoLicenze) > 0 Then
                lblNotificaScadenza.Text = "Attenzione! La licenza scadrà tra pochi giorni, procedere con il rinnovo se si vuole continuare ad utilizzare il prodotto."
                lblNotificaScadenza.Visible = True
            End If

            If (InfoLicenze) < 0 Then
                Main.RiattivaProdottoToolStripMenuItem.Visible = True
                lblNotificaScadenza.Text = "Attenzione! La licenza è scaduta, procedere con la riattivazione del prodotto per riabilitare tutte le funzioni."
                lblNotificaScadenza.Visible = True
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try



    End Sub


    ''' <summary>
    ''' Runs the same steps as btnEdit_Click.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim sampleSetting As New Setting("zavesetting", "ok")
        sampleSetting.save()
        If Not File.Exists(immagine) Then
            AziendaStep2.ImageLogo.Image = My.Resources.file
        End If
        Me.MdiParent = Main
        ' AziendaStep2 is closed and then given Main as its MDI parent before Show, so it opens as
        ' a child window of Main. This form then closes.
        AziendaStep2.Close()
        AziendaStep2.MdiParent = Main
        AziendaStep2.Show()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Gives Main as the MDI parent to each company-setup step form and to the document and
    ''' warehouse lists.
    ''' </summary>
    Private Sub aggiustaMDI()
        Azienda.MdiParent = Main
        AziendaStep2.MdiParent = Main
        AziendaStep3.MdiParent = Main
        AziendaStep4.MdiParent = Main
        AziendaStep5.MdiParent = Main
        AziendaCongratulation.MdiParent = Main
        Me.MdiParent = Main
        FrmEleDocAttivi.MdiParent = Main
        FrmMagazzino.MdiParent = Main
    End Sub

    Private Sub Vai_Fattura(sender As Object, e As EventArgs)
        Fattura.ShowDialog()
    End Sub


    Private Sub Benvenuto_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        StyleManager.Style = eStyle.VisualStudio2010Blue
    End Sub

    ''' <summary>
    ''' An id of 0 is passed to FrmClienti. The Finally block restores the cursor even when the
    ''' dialog throws.
    ''' </summary>
    Private Sub btnAddNewClient_Click(sender As Object, e As EventArgs) Handles btnAddNewClient.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim f As New FrmClienti
            f.IdSelCliente = 0

            f.ShowDialog()


        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens an immediate invoice with no linked order. A form shown with ShowDialog is not
    ''' disposed when it closes, so it is disposed here by hand.
    ''' </summary>
    Private Sub btnnewinvoice_Click(sender As Object, e As EventArgs)
        Cursor = Cursors.WaitCursor
        Dim f As New Fattura()
        f.idOrdine = 0
        f.tipologia = EnumTipologieDocumenti.FATTURA
        f.IdSottoTipoFattura = IdSottotipo.Immediata
        f.ShowDialog()
        f.Dispose()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hide, not Close, keeps this page alive behind the list, so it can be shown again later.
    ''' </summary>
    Private Sub btnListClients_Click(sender As Object, e As EventArgs) Handles btnListClients.Click
        Me.Hide()
        FrmEleClienti.MdiParent = Main
        FrmEleClienti.WindowState = FormWindowState.Maximized
        FrmEleClienti.Show()

    End Sub

    Private Sub ListOrders_Click(sender As Object, e As EventArgs) Handles ListOrders.Click
        Me.Hide()
        FrmEleDocAttivi.MdiParent = Main
        FrmEleDocAttivi.WindowState = FormWindowState.Maximized
        FrmEleDocAttivi.Show()
    End Sub

    ''' <summary>
    ''' LoadGriglia is called after Show, so the product grid reloads each time this button is used.
    ''' </summary>
    Private Sub productList_Click(sender As Object, e As EventArgs) Handles productList.Click
        Me.Hide()
        FrmEleProdotti.MdiParent = Main
        FrmEleProdotti.Show()
        FrmEleProdotti.WindowState = FormWindowState.Maximized
        FrmEleProdotti.LoadGriglia()

    End Sub

    Private Sub ButtonX6_Click(sender As Object, e As EventArgs) Handles ButtonX6.Click
        Me.Hide()
        FrmFornitori.MdiParent = Main
        FrmFornitori.Show()
        FrmFornitori.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub ButtonX5_Click(sender As Object, e As EventArgs) Handles ButtonX5.Click
        ' A new purchase-invoice form is built on every click and shown modally.
        Call New FatturaAcquisto(0, 4).ShowDialog()
    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs)
        Me.Hide()
        FrmMagazzino.MdiParent = Main
        FrmMagazzino.Show()
        FrmMagazzino.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Saves the "zavesetting" setting, then hands control to the second company-setup step. If the
    ''' logo file is missing, the default image is put on that form first.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim sampleSetting As New Setting("zavesetting", "ok")
        sampleSetting.save()
        If Not File.Exists(immagine) Then
            AziendaStep2.ImageLogo.Image = My.Resources.file
        End If
        Me.MdiParent = Main
        AziendaStep2.Close()
        AziendaStep2.MdiParent = Main
        AziendaStep2.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Process.Start opens the page in the system's default browser.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("http://www.sybelixagency.it/contatti")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.sybelixagency.it/19-gestione-semplice")
    End Sub

    ''' <summary>
    ''' Five columns are built, indexed 0 to 4. Columns 0 and 1 are hidden and hold the action and
    ''' type ids. The Data column's Tag holds a field name and sort direction joined by "|". Column
    ''' 4 wraps its text, and AllCells row sizing lets long reminders make their rows taller.
    ''' </summary>
    Private Sub InitGriglia()
        Try
            dgListaAzioni.Rows.Clear()
            dgListaAzioni.Columns().Clear()

            Dim TextAlignRight As New DataGridViewCellStyle
            TextAlignRight.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim column As New DataGridViewTextBoxColumn
            column = New DataGridViewTextBoxColumn
            column.HeaderText = "idAzione"
            column.Visible = False
            dgListaAzioni.Columns.Add(column)


            column = New DataGridViewTextBoxColumn
            column.HeaderText = "idtipologia"
            column.Visible = False
            dgListaAzioni.Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            column.HeaderText = "Data"
            column.Width = 100
            column.Tag = "o.dataazione|ASC"
            dgListaAzioni.Columns.Add(column)


            column = New DataGridViewTextBoxColumn
            column.HeaderText = "Destinatario"
            column.Tag = ""
            column.Width = 200
            dgListaAzioni.Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            column.HeaderText = "Promemoria"
            column.Width = 280
            column.Tag = ""
            dgListaAzioni.Columns.Add(column)
            ' Index 4 is the Promemoria column just added, so this line depends on the order of
            ' the Add calls above.
            dgListaAzioni.Columns(4).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgListaAzioni.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Catch ex As Exception

        End Try
    End Sub


    Sub LoadAzioni()
        Try
            dgListaAzioni.Rows.Clear()
            ' Rows are cleared first so that a second call does not duplicate entries. Both date
            ' arguments are Date.Now.
            Dim RigheFatture = New GSBLL.Azioni.BLLAzioni().ListaAzioniPaging(0, 0, "", "", Date.Now, Date.Now, 0, 1)
            For Each item In RigheFatture
                Dim dgRow As New DataGridViewRow()
                dgRow.CreateCells(dgListaAzioni)
                Dim col As Integer = 0
                ' Cells are filled in the same order as the InitGriglia columns: id, type id,
                ' date, recipient, text.
                dgRow.Cells(col).Value = item.IdAzione
                col = col + 1
                dgRow.Cells(col).Value = item.IdTipoAzione
                col = col + 1
                ' The date is shown through DateLongOutput rather than as a raw Date.
                dgRow.Cells(col).Value = DateLongOutput(item.DataAzione)
                col = col + 1
                dgRow.Cells(col).Value = item.Destinatario
                col = col + 1
                dgRow.Cells(col).Value = item.TestoAzione
                dgListaAzioni.Rows.Add(dgRow)
            Next
        Catch ex As Exception
            mostraErrore(ex)

        End Try
    End Sub

    Private Sub dgListaAzioni_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgListaAzioni.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            Dim frmEntry As New FrmAzioni
            ' The action id comes from hidden column 0, with 0 passed as the fallback to TryParse
            ' before FrmAzioni opens as a modal dialog.
            Dim idproduct = TryParse(dgListaAzioni.Rows(e.RowIndex).Cells(0).Value, 0)
            frmEntry.idazione = idproduct
            frmEntry.ShowDialog()
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
