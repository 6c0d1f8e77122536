<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AziendaStep2
    Inherits System.Windows.Forms.Form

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.lblIntroText = New System.Windows.Forms.Label()
        Me.lblDenominazione = New System.Windows.Forms.Label()
        Me.lblSottotitolo = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblCap = New System.Windows.Forms.Label()
        Me.lblCitta = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.lblCodFiscale = New System.Windows.Forms.Label()
        Me.lblPartIva = New System.Windows.Forms.Label()
        Me.lblHomePage = New System.Windows.Forms.Label()
        Me.lblTel = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.txtDenominazione = New System.Windows.Forms.TextBox()
        Me.txtSottotitolo = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtCap = New System.Windows.Forms.TextBox()
        Me.txtCitta = New System.Windows.Forms.TextBox()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.txtPartitaIva = New System.Windows.Forms.TextBox()
        Me.txtHomePage = New System.Windows.Forms.TextBox()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.TxtFax = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lnkCarica = New System.Windows.Forms.LinkLabel()
        Me.lnkElimina = New System.Windows.Forms.LinkLabel()
        Me.btnEsci = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageLogo = New System.Windows.Forms.PictureBox()
        Me.Cbo_RegimeFiscale = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbo_RegImpreseStatoLiquidazione = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbo_RegImpreseSoci = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_RegImpreseCapSoc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_RegImpreseProv = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_RegImpreseNumeroRea = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.ImageLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntro.ForeColor = System.Drawing.Color.White
        Me.lblIntro.Location = New System.Drawing.Point(23, 24)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(205, 33)
        Me.lblIntro.TabIndex = 1
        Me.lblIntro.Text = "La tua azienda"
        '
        'lblIntroText
        '
        Me.lblIntroText.AutoSize = True
        Me.lblIntroText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntroText.ForeColor = System.Drawing.Color.White
        Me.lblIntroText.Location = New System.Drawing.Point(26, 57)
        Me.lblIntroText.Name = "lblIntroText"
        Me.lblIntroText.Size = New System.Drawing.Size(484, 14)
        Me.lblIntroText.TabIndex = 2
        Me.lblIntroText.Text = "Informazioni che verranno inserite nei moduli stampati di Gestione Semplice"
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        Me.lblDenominazione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenominazione.ForeColor = System.Drawing.Color.White
        Me.lblDenominazione.Location = New System.Drawing.Point(34, 88)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(83, 13)
        Me.lblDenominazione.TabIndex = 3
        Me.lblDenominazione.Text = "Denominaz."
        '
        'lblSottotitolo
        '
        Me.lblSottotitolo.AutoSize = True
        Me.lblSottotitolo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblSottotitolo.ForeColor = System.Drawing.Color.White
        Me.lblSottotitolo.Location = New System.Drawing.Point(34, 113)
        Me.lblSottotitolo.Name = "lblSottotitolo"
        Me.lblSottotitolo.Size = New System.Drawing.Size(65, 13)
        Me.lblSottotitolo.TabIndex = 4
        Me.lblSottotitolo.Text = "Sottotitolo"
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.AutoSize = True
        Me.lblIndirizzo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblIndirizzo.ForeColor = System.Drawing.Color.White
        Me.lblIndirizzo.Location = New System.Drawing.Point(34, 137)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(56, 13)
        Me.lblIndirizzo.TabIndex = 5
        Me.lblIndirizzo.Text = "Indirizzo"
        '
        'lblCap
        '
        Me.lblCap.AutoSize = True
        Me.lblCap.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCap.ForeColor = System.Drawing.Color.White
        Me.lblCap.Location = New System.Drawing.Point(34, 161)
        Me.lblCap.Name = "lblCap"
        Me.lblCap.Size = New System.Drawing.Size(31, 13)
        Me.lblCap.TabIndex = 6
        Me.lblCap.Text = "CAP"
        '
        'lblCitta
        '
        Me.lblCitta.AutoSize = True
        Me.lblCitta.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCitta.ForeColor = System.Drawing.Color.White
        Me.lblCitta.Location = New System.Drawing.Point(238, 161)
        Me.lblCitta.Name = "lblCitta"
        Me.lblCitta.Size = New System.Drawing.Size(34, 13)
        Me.lblCitta.TabIndex = 7
        Me.lblCitta.Text = "Città"
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblProv.ForeColor = System.Drawing.Color.White
        Me.lblProv.Location = New System.Drawing.Point(409, 161)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(36, 13)
        Me.lblProv.TabIndex = 8
        Me.lblProv.Text = "Prov."
        '
        'lblCodFiscale
        '
        Me.lblCodFiscale.AutoSize = True
        Me.lblCodFiscale.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCodFiscale.ForeColor = System.Drawing.Color.White
        Me.lblCodFiscale.Location = New System.Drawing.Point(34, 185)
        Me.lblCodFiscale.Name = "lblCodFiscale"
        Me.lblCodFiscale.Size = New System.Drawing.Size(76, 13)
        Me.lblCodFiscale.TabIndex = 9
        Me.lblCodFiscale.Text = "Cod. Fiscale"
        '
        'lblPartIva
        '
        Me.lblPartIva.AutoSize = True
        Me.lblPartIva.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblPartIva.ForeColor = System.Drawing.Color.White
        Me.lblPartIva.Location = New System.Drawing.Point(305, 185)
        Me.lblPartIva.Name = "lblPartIva"
        Me.lblPartIva.Size = New System.Drawing.Size(57, 13)
        Me.lblPartIva.TabIndex = 10
        Me.lblPartIva.Text = "Part. Iva"
        '
        'lblHomePage
        '
        Me.lblHomePage.AutoSize = True
        Me.lblHomePage.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblHomePage.ForeColor = System.Drawing.Color.White
        Me.lblHomePage.Location = New System.Drawing.Point(34, 208)
        Me.lblHomePage.Name = "lblHomePage"
        Me.lblHomePage.Size = New System.Drawing.Size(72, 13)
        Me.lblHomePage.TabIndex = 12
        Me.lblHomePage.Text = "Home Page"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblTel.ForeColor = System.Drawing.Color.White
        Me.lblTel.Location = New System.Drawing.Point(506, 88)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(27, 13)
        Me.lblTel.TabIndex = 13
        Me.lblTel.Text = "Tel."
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblFax.ForeColor = System.Drawing.Color.White
        Me.lblFax.Location = New System.Drawing.Point(506, 113)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(26, 13)
        Me.lblFax.TabIndex = 14
        Me.lblFax.Text = "Fax"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblEmail.ForeColor = System.Drawing.Color.White
        Me.lblEmail.Location = New System.Drawing.Point(506, 137)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(38, 13)
        Me.lblEmail.TabIndex = 15
        Me.lblEmail.Text = "Email"
        '
        'lblLogo
        '
        Me.lblLogo.AutoSize = True
        Me.lblLogo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblLogo.ForeColor = System.Drawing.Color.White
        Me.lblLogo.Location = New System.Drawing.Point(506, 160)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(34, 13)
        Me.lblLogo.TabIndex = 16
        Me.lblLogo.Text = "Logo"
        '
        'txtDenominazione
        '
        Me.txtDenominazione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenominazione.Location = New System.Drawing.Point(127, 84)
        Me.txtDenominazione.Name = "txtDenominazione"
        Me.txtDenominazione.Size = New System.Drawing.Size(367, 21)
        Me.txtDenominazione.TabIndex = 17
        '
        'txtSottotitolo
        '
        Me.txtSottotitolo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSottotitolo.Location = New System.Drawing.Point(127, 109)
        Me.txtSottotitolo.Name = "txtSottotitolo"
        Me.txtSottotitolo.Size = New System.Drawing.Size(367, 21)
        Me.txtSottotitolo.TabIndex = 18
        Me.txtSottotitolo.Text = "Inserisci una Breve descrizione..."
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzo.Location = New System.Drawing.Point(127, 133)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(367, 21)
        Me.txtIndirizzo.TabIndex = 19
        '
        'txtCap
        '
        Me.txtCap.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCap.Location = New System.Drawing.Point(127, 157)
        Me.txtCap.MaxLength = 5
        Me.txtCap.Name = "txtCap"
        Me.txtCap.Size = New System.Drawing.Size(50, 21)
        Me.txtCap.TabIndex = 20
        '
        'txtCitta
        '
        Me.txtCitta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCitta.Location = New System.Drawing.Point(278, 157)
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.Size = New System.Drawing.Size(125, 21)
        Me.txtCitta.TabIndex = 21
        '
        'txtProvincia
        '
        Me.txtProvincia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvincia.Location = New System.Drawing.Point(452, 157)
        Me.txtProvincia.MaxLength = 2
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(41, 21)
        Me.txtProvincia.TabIndex = 22
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCodiceFiscale.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(127, 181)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(117, 21)
        Me.txtCodiceFiscale.TabIndex = 23
        '
        'txtPartitaIva
        '
        Me.txtPartitaIva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPartitaIva.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartitaIva.Location = New System.Drawing.Point(368, 181)
        Me.txtPartitaIva.MaxLength = 13
        Me.txtPartitaIva.Name = "txtPartitaIva"
        Me.txtPartitaIva.Size = New System.Drawing.Size(125, 21)
        Me.txtPartitaIva.TabIndex = 24
        '
        'txtHomePage
        '
        Me.txtHomePage.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHomePage.Location = New System.Drawing.Point(127, 204)
        Me.txtHomePage.Name = "txtHomePage"
        Me.txtHomePage.Size = New System.Drawing.Size(365, 21)
        Me.txtHomePage.TabIndex = 26
        '
        'txtTelefono
        '
        Me.txtTelefono.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(545, 84)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(155, 21)
        Me.txtTelefono.TabIndex = 27
        '
        'TxtFax
        '
        Me.TxtFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFax.Location = New System.Drawing.Point(545, 109)
        Me.TxtFax.Name = "TxtFax"
        Me.TxtFax.Size = New System.Drawing.Size(155, 21)
        Me.TxtFax.TabIndex = 28
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(545, 133)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(155, 21)
        Me.txtEmail.TabIndex = 29
        '
        'lnkCarica
        '
        Me.lnkCarica.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkCarica.AutoSize = True
        Me.lnkCarica.BackColor = System.Drawing.Color.Transparent
        Me.lnkCarica.LinkColor = System.Drawing.Color.White
        Me.lnkCarica.Location = New System.Drawing.Point(633, 273)
        Me.lnkCarica.Name = "lnkCarica"
        Me.lnkCarica.Size = New System.Drawing.Size(64, 13)
        Me.lnkCarica.TabIndex = 31
        Me.lnkCarica.TabStop = True
        Me.lnkCarica.Text = "Carica Logo"
        '
        'lnkElimina
        '
        Me.lnkElimina.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkElimina.AutoSize = True
        Me.lnkElimina.BackColor = System.Drawing.Color.Transparent
        Me.lnkElimina.LinkColor = System.Drawing.Color.White
        Me.lnkElimina.Location = New System.Drawing.Point(535, 273)
        Me.lnkElimina.Name = "lnkElimina"
        Me.lnkElimina.Size = New System.Drawing.Size(67, 13)
        Me.lnkElimina.TabIndex = 32
        Me.lnkElimina.TabStop = True
        Me.lnkElimina.Text = "Elimina Logo"
        Me.lnkElimina.Visible = False
        '
        'btnEsci
        '
        Me.btnEsci.Location = New System.Drawing.Point(29, 417)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(75, 23)
        Me.btnEsci.TabIndex = 33
        Me.btnEsci.Text = "Esci"
        Me.btnEsci.UseVisualStyleBackColor = True
        '
        'btnAvanti
        '
        Me.btnAvanti.Location = New System.Drawing.Point(618, 411)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 23)
        Me.btnAvanti.TabIndex = 34
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.UseVisualStyleBackColor = True
        '
        'btnIndietro
        '
        Me.btnIndietro.Location = New System.Drawing.Point(528, 411)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 23)
        Me.btnIndietro.TabIndex = 35
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = """|*.jpg"""
        '
        'ImageLogo
        '
        Me.ImageLogo.BackColor = System.Drawing.Color.White
        Me.ImageLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ImageLogo.InitialImage = My.Resources.Resources.file
        Me.ImageLogo.Location = New System.Drawing.Point(546, 158)
        Me.ImageLogo.Name = "ImageLogo"
        Me.ImageLogo.Size = New System.Drawing.Size(154, 111)
        Me.ImageLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageLogo.TabIndex = 30
        Me.ImageLogo.TabStop = False
        '
        'Cbo_RegimeFiscale
        '
        Me.Cbo_RegimeFiscale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_RegimeFiscale.FormattingEnabled = True
        Me.Cbo_RegimeFiscale.Location = New System.Drawing.Point(127, 228)
        Me.Cbo_RegimeFiscale.Name = "Cbo_RegimeFiscale"
        Me.Cbo_RegimeFiscale.Size = New System.Drawing.Size(365, 21)
        Me.Cbo_RegimeFiscale.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(14, 233)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Regime Fiscale"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbo_RegImpreseStatoLiquidazione)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cbo_RegImpreseSoci)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_RegImpreseCapSoc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_RegImpreseProv)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_RegImpreseNumeroRea)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(44, 254)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(450, 133)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dati di iscrizione nel registro delle imprese (se presente) "
        '
        'cbo_RegImpreseStatoLiquidazione
        '
        Me.cbo_RegImpreseStatoLiquidazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_RegImpreseStatoLiquidazione.FormattingEnabled = True
        Me.cbo_RegImpreseStatoLiquidazione.Location = New System.Drawing.Point(119, 73)
        Me.cbo_RegImpreseStatoLiquidazione.Name = "cbo_RegImpreseStatoLiquidazione"
        Me.cbo_RegImpreseStatoLiquidazione.Size = New System.Drawing.Size(282, 21)
        Me.cbo_RegImpreseStatoLiquidazione.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(6, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Stato Liquidazione"
        '
        'cbo_RegImpreseSoci
        '
        Me.cbo_RegImpreseSoci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_RegImpreseSoci.FormattingEnabled = True
        Me.cbo_RegImpreseSoci.Location = New System.Drawing.Point(119, 98)
        Me.cbo_RegImpreseSoci.Name = "cbo_RegImpreseSoci"
        Me.cbo_RegImpreseSoci.Size = New System.Drawing.Size(282, 21)
        Me.cbo_RegImpreseSoci.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(6, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Soci"
        '
        'txt_RegImpreseCapSoc
        '
        Me.txt_RegImpreseCapSoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_RegImpreseCapSoc.Location = New System.Drawing.Point(283, 48)
        Me.txt_RegImpreseCapSoc.MaxLength = 50
        Me.txt_RegImpreseCapSoc.Name = "txt_RegImpreseCapSoc"
        Me.txt_RegImpreseCapSoc.Size = New System.Drawing.Size(118, 21)
        Me.txt_RegImpreseCapSoc.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(181, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Capitale Sociale"
        '
        'txt_RegImpreseProv
        '
        Me.txt_RegImpreseProv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_RegImpreseProv.Location = New System.Drawing.Point(119, 49)
        Me.txt_RegImpreseProv.MaxLength = 2
        Me.txt_RegImpreseProv.Name = "txt_RegImpreseProv"
        Me.txt_RegImpreseProv.Size = New System.Drawing.Size(56, 21)
        Me.txt_RegImpreseProv.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Provincia Ufficio "
        '
        'txt_RegImpreseNumeroRea
        '
        Me.txt_RegImpreseNumeroRea.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_RegImpreseNumeroRea.Location = New System.Drawing.Point(119, 24)
        Me.txt_RegImpreseNumeroRea.MaxLength = 50
        Me.txt_RegImpreseNumeroRea.Name = "txt_RegImpreseNumeroRea"
        Me.txt_RegImpreseNumeroRea.Size = New System.Drawing.Size(282, 21)
        Me.txt_RegImpreseNumeroRea.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(6, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Numero REA"
        '
        'AziendaStep2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(800, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cbo_RegimeFiscale)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.btnEsci)
        Me.Controls.Add(Me.lnkElimina)
        Me.Controls.Add(Me.lnkCarica)
        Me.Controls.Add(Me.ImageLogo)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.TxtFax)
        Me.Controls.Add(Me.txtTelefono)
        Me.Controls.Add(Me.txtHomePage)
        Me.Controls.Add(Me.txtPartitaIva)
        Me.Controls.Add(Me.txtCodiceFiscale)
        Me.Controls.Add(Me.txtProvincia)
        Me.Controls.Add(Me.txtCitta)
        Me.Controls.Add(Me.txtCap)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtSottotitolo)
        Me.Controls.Add(Me.txtDenominazione)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblTel)
        Me.Controls.Add(Me.lblHomePage)
        Me.Controls.Add(Me.lblPartIva)
        Me.Controls.Add(Me.lblCodFiscale)
        Me.Controls.Add(Me.lblProv)
        Me.Controls.Add(Me.lblCitta)
        Me.Controls.Add(Me.lblCap)
        Me.Controls.Add(Me.lblIndirizzo)
        Me.Controls.Add(Me.lblSottotitolo)
        Me.Controls.Add(Me.lblDenominazione)
        Me.Controls.Add(Me.lblIntroText)
        Me.Controls.Add(Me.lblIntro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AziendaStep2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AziendaStep2"
        CType(Me.ImageLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblIntro As Label
    Friend WithEvents lblIntroText As Label
    Friend WithEvents lblDenominazione As Label
    Friend WithEvents lblSottotitolo As Label
    Friend WithEvents lblIndirizzo As Label
    Friend WithEvents lblCap As Label
    Friend WithEvents lblCitta As Label
    Friend WithEvents lblProv As Label
    Friend WithEvents lblCodFiscale As Label
    Friend WithEvents lblPartIva As Label
    Friend WithEvents lblHomePage As Label
    Friend WithEvents lblTel As Label
    Friend WithEvents lblFax As Label
    Friend WithEvents lblEmail As Label
    Friend WithEvents lblLogo As Label
    Friend WithEvents txtDenominazione As TextBox
    Friend WithEvents txtSottotitolo As TextBox
    Friend WithEvents txtIndirizzo As TextBox
    Friend WithEvents txtCap As TextBox
    Friend WithEvents txtCitta As TextBox
    Friend WithEvents txtProvincia As TextBox
    Friend WithEvents txtCodiceFiscale As TextBox
    Friend WithEvents txtPartitaIva As TextBox
    Friend WithEvents txtHomePage As TextBox
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents TxtFax As TextBox
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents ImageLogo As PictureBox
    Friend WithEvents lnkCarica As LinkLabel
    Friend WithEvents lnkElimina As LinkLabel
    Friend WithEvents btnEsci As Button
    Friend WithEvents btnAvanti As Button
    Friend WithEvents btnIndietro As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Cbo_RegimeFiscale As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_RegImpreseStatoLiquidazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbo_RegImpreseSoci As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_RegImpreseCapSoc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_RegImpreseProv As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_RegImpreseNumeroRea As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
