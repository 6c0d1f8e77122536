<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Benvenuto
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblPartIva = New System.Windows.Forms.Label()
        Me.lblattivita = New System.Windows.Forms.Label()
        Me.logoAzienda = New System.Windows.Forms.PictureBox()
        Me.lbltel = New System.Windows.Forms.Label()
        Me.lblfax = New System.Windows.Forms.Label()
        Me.lblemal = New System.Windows.Forms.Label()
        Me.lblwebsite = New System.Windows.Forms.Label()
        Me.lblDenominazione = New DevComponents.DotNetBar.LabelX()
        Me.btnAddNewClient = New DevComponents.DotNetBar.ButtonX()
        Me.productList = New DevComponents.DotNetBar.ButtonX()
        Me.ListOrders = New DevComponents.DotNetBar.ButtonX()
        Me.btnListClients = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelAzienda = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lblCodFiscale = New System.Windows.Forms.Label()
        Me.lblSottotitolo = New System.Windows.Forms.Label()
        Me.btnEdit = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNotificaScadenza = New System.Windows.Forms.Label()
        Me.dgListaAzioni = New GridViewStandard()
        CType(Me.logoAzienda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAzienda.SuspendLayout()
        Me.pnlTrial.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgListaAzioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.Font = New System.Drawing.Font("Calibri", 20.25!)
        Me.lblIntro.ForeColor = System.Drawing.Color.Black
        Me.lblIntro.Location = New System.Drawing.Point(46, 22)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(365, 33)
        Me.lblIntro.TabIndex = 0
        Me.lblIntro.Text = "Benvenuto in Gestione Semplice"
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.AutoSize = True
        Me.lblIndirizzo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndirizzo.ForeColor = System.Drawing.Color.White
        Me.lblIndirizzo.Location = New System.Drawing.Point(12, 254)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(52, 15)
        Me.lblIndirizzo.TabIndex = 13
        Me.lblIndirizzo.Text = "Indirizzo"
        '
        'lblPartIva
        '
        Me.lblPartIva.AutoSize = True
        Me.lblPartIva.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartIva.ForeColor = System.Drawing.Color.White
        Me.lblPartIva.Location = New System.Drawing.Point(12, 122)
        Me.lblPartIva.Name = "lblPartIva"
        Me.lblPartIva.Size = New System.Drawing.Size(51, 15)
        Me.lblPartIva.TabIndex = 15
        Me.lblPartIva.Text = "Part. Iva"
        '
        'lblattivita
        '
        Me.lblattivita.AutoSize = True
        Me.lblattivita.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblattivita.ForeColor = System.Drawing.Color.White
        Me.lblattivita.Location = New System.Drawing.Point(12, 144)
        Me.lblattivita.Name = "lblattivita"
        Me.lblattivita.Size = New System.Drawing.Size(81, 15)
        Me.lblattivita.TabIndex = 17
        Me.lblattivita.Text = "Attività scelta"
        '
        'logoAzienda
        '
        Me.logoAzienda.Location = New System.Drawing.Point(406, 31)
        Me.logoAzienda.Name = "logoAzienda"
        Me.logoAzienda.Size = New System.Drawing.Size(48, 49)
        Me.logoAzienda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoAzienda.TabIndex = 19
        Me.logoAzienda.TabStop = False
        '
        'lbltel
        '
        Me.lbltel.AutoSize = True
        Me.lbltel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltel.ForeColor = System.Drawing.Color.White
        Me.lbltel.Location = New System.Drawing.Point(12, 188)
        Me.lbltel.Name = "lbltel"
        Me.lbltel.Size = New System.Drawing.Size(54, 15)
        Me.lbltel.TabIndex = 21
        Me.lbltel.Text = "Telefono"
        '
        'lblfax
        '
        Me.lblfax.AutoSize = True
        Me.lblfax.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfax.ForeColor = System.Drawing.Color.White
        Me.lblfax.Location = New System.Drawing.Point(12, 232)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(25, 15)
        Me.lblfax.TabIndex = 22
        Me.lblfax.Text = "Fax"
        '
        'lblemal
        '
        Me.lblemal.AutoSize = True
        Me.lblemal.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemal.ForeColor = System.Drawing.Color.White
        Me.lblemal.Location = New System.Drawing.Point(12, 210)
        Me.lblemal.Name = "lblemal"
        Me.lblemal.Size = New System.Drawing.Size(36, 15)
        Me.lblemal.TabIndex = 23
        Me.lblemal.Text = "Email"
        '
        'lblwebsite
        '
        Me.lblwebsite.AutoSize = True
        Me.lblwebsite.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwebsite.ForeColor = System.Drawing.Color.White
        Me.lblwebsite.Location = New System.Drawing.Point(12, 166)
        Me.lblwebsite.Name = "lblwebsite"
        Me.lblwebsite.Size = New System.Drawing.Size(55, 15)
        Me.lblwebsite.TabIndex = 24
        Me.lblwebsite.Text = "Sito web"
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        '
        '
        '
        Me.lblDenominazione.BackgroundStyle.Class = ""
        Me.lblDenominazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDenominazione.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenominazione.ForeColor = System.Drawing.Color.White
        Me.lblDenominazione.Location = New System.Drawing.Point(15, 52)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.SingleLineColor = System.Drawing.Color.Black
        Me.lblDenominazione.Size = New System.Drawing.Size(107, 22)
        Me.lblDenominazione.TabIndex = 25
        Me.lblDenominazione.Text = "Denominazione"
        '
        'btnAddNewClient
        '
        Me.btnAddNewClient.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAddNewClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.btnAddNewClient.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAddNewClient.Image = My.Resources.Resources.contact
        Me.btnAddNewClient.Location = New System.Drawing.Point(53, 59)
        Me.btnAddNewClient.Name = "btnAddNewClient"
        Me.btnAddNewClient.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.btnAddNewClient.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F5)
        Me.btnAddNewClient.Size = New System.Drawing.Size(190, 90)
        Me.btnAddNewClient.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAddNewClient.TabIndex = 29
        Me.btnAddNewClient.Text = "<font size=""+4"">Aggiungi un<br/>nuovo cliente</font>"
        Me.btnAddNewClient.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnAddNewClient.TextColor = System.Drawing.Color.White
        Me.btnAddNewClient.Tooltip = "Aggiungi un nuovo cliente"
        '
        'productList
        '
        Me.productList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.productList.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.productList.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.productList.Image = My.Resources.Resources.prodottiList
        Me.productList.Location = New System.Drawing.Point(249, 59)
        Me.productList.Name = "productList"
        Me.productList.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.productList.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F10)
        Me.productList.Size = New System.Drawing.Size(190, 90)
        Me.productList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.productList.TabIndex = 35
        Me.productList.Text = "<font size=""+4"">Lista dei<br/>prodotti</font>"
        Me.productList.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.productList.TextColor = System.Drawing.Color.White
        Me.productList.Tooltip = "Lista dei prodotti"
        '
        'ListOrders
        '
        Me.ListOrders.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ListOrders.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ListOrders.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ListOrders.Image = My.Resources.Resources.TableReportt
        Me.ListOrders.Location = New System.Drawing.Point(445, 155)
        Me.ListOrders.Name = "ListOrders"
        Me.ListOrders.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.ListOrders.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F9)
        Me.ListOrders.Size = New System.Drawing.Size(190, 90)
        Me.ListOrders.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ListOrders.TabIndex = 34
        Me.ListOrders.Text = "<font size=""+4"">Lista documenti<br/>attivi</font>"
        Me.ListOrders.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ListOrders.TextColor = System.Drawing.Color.White
        Me.ListOrders.Tooltip = "Lista documenti attivi"
        '
        'btnListClients
        '
        Me.btnListClients.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnListClients.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnListClients.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnListClients.Image = My.Resources.Resources.listaClienti
        Me.btnListClients.Location = New System.Drawing.Point(53, 155)
        Me.btnListClients.Name = "btnListClients"
        Me.btnListClients.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.btnListClients.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F8)
        Me.btnListClients.Size = New System.Drawing.Size(190, 90)
        Me.btnListClients.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnListClients.TabIndex = 33
        Me.btnListClients.Text = "<font size=""+4"">Lista dei<br/>clienti</font>"
        Me.btnListClients.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnListClients.TextColor = System.Drawing.Color.White
        Me.btnListClients.Tooltip = "Lista dei clienti"
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX5.Image = My.Resources.Resources.Invoice
        Me.ButtonX5.Location = New System.Drawing.Point(445, 59)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.ButtonX5.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F2)
        Me.ButtonX5.Size = New System.Drawing.Size(190, 90)
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX5.TabIndex = 37
        Me.ButtonX5.Text = "<font size=""+4"">Carica fattura <br/>d'acquisto</font>"
        Me.ButtonX5.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX5.TextColor = System.Drawing.Color.White
        Me.ButtonX5.Tooltip = "Carica fattura d'acquisto"
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX6.BackColor = System.Drawing.Color.FromArgb(CType(CType(87, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX6.Image = My.Resources.Resources.fornitoriLista
        Me.ButtonX6.Location = New System.Drawing.Point(249, 154)
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.ButtonX6.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.ButtonX6.Size = New System.Drawing.Size(190, 90)
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX6.TabIndex = 36
        Me.ButtonX6.Text = "<font size=""+4"">Lista dei<br/>fornitori</font>"
        Me.ButtonX6.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX6.TextColor = System.Drawing.Color.White
        Me.ButtonX6.Tooltip = "Lista dei fornitori"
        '
        'PanelAzienda
        '
        Me.PanelAzienda.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelAzienda.CausesValidation = False
        Me.PanelAzienda.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.PanelAzienda.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelAzienda.Controls.Add(Me.lblCodFiscale)
        Me.PanelAzienda.Controls.Add(Me.lblSottotitolo)
        Me.PanelAzienda.Controls.Add(Me.btnEdit)
        Me.PanelAzienda.Controls.Add(Me.lblIndirizzo)
        Me.PanelAzienda.Controls.Add(Me.lblwebsite)
        Me.PanelAzienda.Controls.Add(Me.lblPartIva)
        Me.PanelAzienda.Controls.Add(Me.lblemal)
        Me.PanelAzienda.Controls.Add(Me.lblfax)
        Me.PanelAzienda.Controls.Add(Me.lblattivita)
        Me.PanelAzienda.Controls.Add(Me.lbltel)
        Me.PanelAzienda.Controls.Add(Me.logoAzienda)
        Me.PanelAzienda.Controls.Add(Me.lblDenominazione)
        Me.PanelAzienda.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelAzienda.Location = New System.Drawing.Point(677, 59)
        Me.PanelAzienda.Name = "PanelAzienda"
        Me.PanelAzienda.Size = New System.Drawing.Size(468, 347)
        Me.PanelAzienda.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.PanelAzienda.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(87, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.PanelAzienda.Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.PanelAzienda.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelAzienda.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PanelAzienda.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelAzienda.Style.GradientAngle = 90
        Me.PanelAzienda.TabIndex = 39
        Me.PanelAzienda.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelAzienda.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelAzienda.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelAzienda.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelAzienda.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelAzienda.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelAzienda.TitleStyle.GradientAngle = 90
        Me.PanelAzienda.TitleText = "Dati Aziendali"
        '
        'lblCodFiscale
        '
        Me.lblCodFiscale.AutoSize = True
        Me.lblCodFiscale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodFiscale.ForeColor = System.Drawing.Color.White
        Me.lblCodFiscale.Location = New System.Drawing.Point(12, 100)
        Me.lblCodFiscale.Name = "lblCodFiscale"
        Me.lblCodFiscale.Size = New System.Drawing.Size(69, 15)
        Me.lblCodFiscale.TabIndex = 29
        Me.lblCodFiscale.Text = "Cod. Fiscale"
        '
        'lblSottotitolo
        '
        Me.lblSottotitolo.AutoSize = True
        Me.lblSottotitolo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSottotitolo.ForeColor = System.Drawing.Color.White
        Me.lblSottotitolo.Location = New System.Drawing.Point(12, 78)
        Me.lblSottotitolo.Name = "lblSottotitolo"
        Me.lblSottotitolo.Size = New System.Drawing.Size(66, 15)
        Me.lblSottotitolo.TabIndex = 28
        Me.lblSottotitolo.Text = "Sottotitolo"
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEdit.BackColor = System.Drawing.Color.Red
        Me.btnEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEdit.Location = New System.Drawing.Point(15, 31)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.btnEdit.Size = New System.Drawing.Size(66, 23)
        Me.btnEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEdit.TabIndex = 40
        Me.btnEdit.Text = "<font size=""+2"">Modifica</font>"
        Me.btnEdit.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnEdit.TextColor = System.Drawing.Color.White
        Me.btnEdit.Tooltip = "Modifica dati aziendali"
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.pnlTrial.Controls.Add(Me.Label6)
        Me.pnlTrial.Controls.Add(Me.LinkLabel2)
        Me.pnlTrial.Controls.Add(Me.Label5)
        Me.pnlTrial.Controls.Add(Me.Label4)
        Me.pnlTrial.Controls.Add(Me.LinkLabel1)
        Me.pnlTrial.Controls.Add(Me.Label3)
        Me.pnlTrial.Controls.Add(Me.Label2)
        Me.pnlTrial.Location = New System.Drawing.Point(53, 459)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(1092, 174)
        Me.pnlTrial.TabIndex = 41
        Me.pnlTrial.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(539, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(189, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "per un preventivo personalizzato."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.DisabledLinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ForeColor = System.Drawing.Color.White
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(465, 97)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(64, 15)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Contattaci"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(95, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(346, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Gestione Semplice ti piace ma hai bisogno di qualcosa in più?"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(371, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(426, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "per acquistare la versione completa e godere a pieno di tutte le funzionalità."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(217, 66)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(134, 15)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.SybelixAgency.it"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(94, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Visita il nostro sito "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Calibri", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(434, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(229, 45)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Versione Trial"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblNotificaScadenza)
        Me.Panel1.Location = New System.Drawing.Point(53, 412)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1092, 43)
        Me.Panel1.TabIndex = 42
        '
        'lblNotificaScadenza
        '
        Me.lblNotificaScadenza.AutoSize = True
        Me.lblNotificaScadenza.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotificaScadenza.ForeColor = System.Drawing.Color.Firebrick
        Me.lblNotificaScadenza.Location = New System.Drawing.Point(3, 6)
        Me.lblNotificaScadenza.Name = "lblNotificaScadenza"
        Me.lblNotificaScadenza.Size = New System.Drawing.Size(729, 18)
        Me.lblNotificaScadenza.TabIndex = 5
        Me.lblNotificaScadenza.Text = "Attenzione! La licenza scadrà tra pochi giorni, procedere con il rinnovo se si vu" & _
    "ole continuare ad utilizzare il prodotto."
        Me.lblNotificaScadenza.Visible = False
        '
        'dgListaAzioni
        '
        Me.dgListaAzioni.AllowUserToAddRows = False
        Me.dgListaAzioni.AllowUserToDeleteRows = False
        Me.dgListaAzioni.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgListaAzioni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgListaAzioni.BackgroundColor = System.Drawing.Color.White
        Me.dgListaAzioni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgListaAzioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgListaAzioni.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgListaAzioni.Location = New System.Drawing.Point(53, 251)
        Me.dgListaAzioni.MultiSelect = False
        Me.dgListaAzioni.Name = "dgListaAzioni"
        Me.dgListaAzioni.ReadOnly = True
        Me.dgListaAzioni.RowHeadersVisible = False
        Me.dgListaAzioni.RowTemplate.Height = 15
        Me.dgListaAzioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgListaAzioni.Size = New System.Drawing.Size(582, 152)
        Me.dgListaAzioni.StandardTab = True
        Me.dgListaAzioni.TabIndex = 84
        '
        'Benvenuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1020, 696)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgListaAzioni)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTrial)
        Me.Controls.Add(Me.PanelAzienda)
        Me.Controls.Add(Me.ButtonX5)
        Me.Controls.Add(Me.ButtonX6)
        Me.Controls.Add(Me.productList)
        Me.Controls.Add(Me.ListOrders)
        Me.Controls.Add(Me.btnListClients)
        Me.Controls.Add(Me.btnAddNewClient)
        Me.Controls.Add(Me.lblIntro)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Benvenuto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Benvenuto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.logoAzienda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAzienda.ResumeLayout(False)
        Me.PanelAzienda.PerformLayout()
        Me.pnlTrial.ResumeLayout(False)
        Me.pnlTrial.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgListaAzioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
    Friend WithEvents lblPartIva As System.Windows.Forms.Label
    Friend WithEvents lblattivita As System.Windows.Forms.Label
    Friend WithEvents logoAzienda As System.Windows.Forms.PictureBox
    Friend WithEvents lbltel As System.Windows.Forms.Label
    Friend WithEvents lblfax As System.Windows.Forms.Label
    Friend WithEvents lblemal As System.Windows.Forms.Label
    Friend WithEvents lblwebsite As System.Windows.Forms.Label
    Friend WithEvents lblDenominazione As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnAddNewClient As DevComponents.DotNetBar.ButtonX
    Friend WithEvents productList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ListOrders As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnListClients As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelAzienda As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents lblCodFiscale As System.Windows.Forms.Label
    Friend WithEvents lblSottotitolo As System.Windows.Forms.Label
    Friend WithEvents btnEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlTrial As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNotificaScadenza As System.Windows.Forms.Label
    Friend WithEvents dgListaAzioni As GridViewStandard
End Class
