<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAccount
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAccount))
        Me.tabOpzioni = New System.Windows.Forms.TabControl()
        Me.tabMail = New System.Windows.Forms.TabPage()
        Me.HtmlEditor1 = New WinHtmlEditor.HtmlEditor()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtOggetto = New System.Windows.Forms.TextBox()
        Me.ckbSSL = New System.Windows.Forms.CheckBox()
        Me.btnTestaMail = New System.Windows.Forms.Button()
        Me.ckbAbilitaMail = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtmsg_old = New System.Windows.Forms.TextBox()
        Me.ckbCCN = New System.Windows.Forms.CheckBox()
        Me.txtpwd = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.txtuser = New System.Windows.Forms.TextBox()
        Me.txtSmtp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tabEmailAzioni = New System.Windows.Forms.TabPage()
        Me.ckbSSLAZ = New System.Windows.Forms.CheckBox()
        Me.btnTestaMailAz = New System.Windows.Forms.Button()
        Me.ckbAbilitaMailAZ = New System.Windows.Forms.CheckBox()
        Me.ckbCCNAZ = New System.Windows.Forms.CheckBox()
        Me.txtpwdAZ = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtemailAZ = New System.Windows.Forms.TextBox()
        Me.txtuserAZ = New System.Windows.Forms.TextBox()
        Me.txtSmtpAZ = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPecFE = New System.Windows.Forms.TabPage()
        Me.txtPecSdi = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnTestaMailPecFE = New System.Windows.Forms.Button()
        Me.ckbAbilitaMailPecFE = New System.Windows.Forms.CheckBox()
        Me.txtpwdPecFE = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtemailPecFE = New System.Windows.Forms.TextBox()
        Me.txtuserPecFE = New System.Windows.Forms.TextBox()
        Me.txtSmtpPecFE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabAccountSms = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Pnl_smsDisponibili = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbl_nSMSMEDIA = New System.Windows.Forms.Label()
        Me.btn_ValidaeCheckCredito = New System.Windows.Forms.Button()
        Me.txt_mittenteSMS = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_pwdsms = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_UserSMS = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdSalva = New System.Windows.Forms.Button()
        Me.SettingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fbd_PrintFilePath = New System.Windows.Forms.FolderBrowserDialog()
        Me.fbd_AllegatiFilePath = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tabOpzioni.SuspendLayout()
        Me.tabMail.SuspendLayout()
        Me.tabEmailAzioni.SuspendLayout()
        Me.TabPecFE.SuspendLayout()
        Me.TabAccountSms.SuspendLayout()
        Me.Pnl_smsDisponibili.SuspendLayout()
        CType(Me.SettingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOpzioni
        '
        Me.tabOpzioni.Controls.Add(Me.tabMail)
        Me.tabOpzioni.Controls.Add(Me.tabEmailAzioni)
        Me.tabOpzioni.Controls.Add(Me.TabPecFE)
        Me.tabOpzioni.Controls.Add(Me.TabAccountSms)
        Me.tabOpzioni.Location = New System.Drawing.Point(-1, 3)
        Me.tabOpzioni.Name = "tabOpzioni"
        Me.tabOpzioni.SelectedIndex = 0
        Me.tabOpzioni.Size = New System.Drawing.Size(807, 572)
        Me.tabOpzioni.TabIndex = 0
        '
        'tabMail
        '
        Me.tabMail.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tabMail.Controls.Add(Me.HtmlEditor1)
        Me.tabMail.Controls.Add(Me.Label14)
        Me.tabMail.Controls.Add(Me.txtOggetto)
        Me.tabMail.Controls.Add(Me.ckbSSL)
        Me.tabMail.Controls.Add(Me.btnTestaMail)
        Me.tabMail.Controls.Add(Me.ckbAbilitaMail)
        Me.tabMail.Controls.Add(Me.Label7)
        Me.tabMail.Controls.Add(Me.txtmsg_old)
        Me.tabMail.Controls.Add(Me.ckbCCN)
        Me.tabMail.Controls.Add(Me.txtpwd)
        Me.tabMail.Controls.Add(Me.Label6)
        Me.tabMail.Controls.Add(Me.txtemail)
        Me.tabMail.Controls.Add(Me.txtuser)
        Me.tabMail.Controls.Add(Me.txtSmtp)
        Me.tabMail.Controls.Add(Me.Label5)
        Me.tabMail.Controls.Add(Me.Label8)
        Me.tabMail.Controls.Add(Me.Label9)
        Me.tabMail.Location = New System.Drawing.Point(4, 22)
        Me.tabMail.Name = "tabMail"
        Me.tabMail.Size = New System.Drawing.Size(799, 546)
        Me.tabMail.TabIndex = 5
        Me.tabMail.Text = "E-mail a Clienti"
        '
        'HtmlEditor1
        '
        Me.HtmlEditor1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.HtmlEditor1.BodyInnerHTML = Nothing
        Me.HtmlEditor1.BodyInnerText = Nothing
        Me.HtmlEditor1.EnterToBR = False
        Me.HtmlEditor1.FontSize = WinHtmlEditor.FontSize.FontSize1
        Me.HtmlEditor1.Location = New System.Drawing.Point(20, 151)
        Me.HtmlEditor1.Name = "HtmlEditor1"
        Me.HtmlEditor1.ShowStatusBar = True
        Me.HtmlEditor1.ShowToolBar = True
        Me.HtmlEditor1.ShowWb = True
        Me.HtmlEditor1.Size = New System.Drawing.Size(760, 391)
        Me.HtmlEditor1.TabIndex = 90
        Me.HtmlEditor1.Tag = "SMTPMsg"
        Me.HtmlEditor1.WebBrowserShortcutsEnabled = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(32, 89)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 89
        Me.Label14.Text = "Oggetto"
        '
        'txtOggetto
        '
        Me.txtOggetto.BackColor = System.Drawing.Color.Yellow
        Me.txtOggetto.Location = New System.Drawing.Point(84, 86)
        Me.txtOggetto.MaxLength = 500
        Me.txtOggetto.Name = "txtOggetto"
        Me.txtOggetto.Size = New System.Drawing.Size(311, 20)
        Me.txtOggetto.TabIndex = 88
        Me.txtOggetto.Tag = "SMTPSbj"
        '
        'ckbSSL
        '
        Me.ckbSSL.AutoSize = True
        Me.ckbSSL.Location = New System.Drawing.Point(268, 8)
        Me.ckbSSL.Name = "ckbSSL"
        Me.ckbSSL.Size = New System.Drawing.Size(77, 17)
        Me.ckbSSL.TabIndex = 87
        Me.ckbSSL.Tag = "SMTPSSL"
        Me.ckbSSL.Text = "Abilita SSL"
        Me.ckbSSL.UseVisualStyleBackColor = True
        '
        'btnTestaMail
        '
        Me.btnTestaMail.BackColor = System.Drawing.Color.SteelBlue
        Me.btnTestaMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTestaMail.ForeColor = System.Drawing.Color.White
        Me.btnTestaMail.Location = New System.Drawing.Point(672, 83)
        Me.btnTestaMail.Name = "btnTestaMail"
        Me.btnTestaMail.Size = New System.Drawing.Size(108, 25)
        Me.btnTestaMail.TabIndex = 86
        Me.btnTestaMail.Text = "Testa invio e-mail "
        Me.btnTestaMail.UseVisualStyleBackColor = False
        '
        'ckbAbilitaMail
        '
        Me.ckbAbilitaMail.AutoSize = True
        Me.ckbAbilitaMail.Location = New System.Drawing.Point(84, 8)
        Me.ckbAbilitaMail.Name = "ckbAbilitaMail"
        Me.ckbAbilitaMail.Size = New System.Drawing.Size(109, 17)
        Me.ckbAbilitaMail.TabIndex = 79
        Me.ckbAbilitaMail.Tag = "SMTPAbilita"
        Me.ckbAbilitaMail.Text = "Abilita invio e-mail"
        Me.ckbAbilitaMail.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(141, 13)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Testo e-mail a Clienti ( html ) "
        '
        'txtmsg_old
        '
        Me.txtmsg_old.BackColor = System.Drawing.Color.Yellow
        Me.txtmsg_old.Location = New System.Drawing.Point(20, 245)
        Me.txtmsg_old.MaxLength = 3000
        Me.txtmsg_old.Multiline = True
        Me.txtmsg_old.Name = "txtmsg_old"
        Me.txtmsg_old.Size = New System.Drawing.Size(375, 144)
        Me.txtmsg_old.TabIndex = 85
        Me.txtmsg_old.Tag = "SMTPMsg_o"
        '
        'ckbCCN
        '
        Me.ckbCCN.AutoSize = True
        Me.ckbCCN.Checked = True
        Me.ckbCCN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbCCN.Location = New System.Drawing.Point(492, 88)
        Me.ckbCCN.Name = "ckbCCN"
        Me.ckbCCN.Size = New System.Drawing.Size(174, 17)
        Me.ckbCCN.TabIndex = 84
        Me.ckbCCN.Tag = "SMTPCC"
        Me.ckbCCN.Text = "Ricevi copia della e-mail inviata"
        Me.ckbCCN.UseVisualStyleBackColor = True
        '
        'txtpwd
        '
        Me.txtpwd.BackColor = System.Drawing.Color.Yellow
        Me.txtpwd.Location = New System.Drawing.Point(469, 57)
        Me.txtpwd.MaxLength = 20
        Me.txtpwd.Name = "txtpwd"
        Me.txtpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwd.Size = New System.Drawing.Size(311, 20)
        Me.txtpwd.TabIndex = 83
        Me.txtpwd.Tag = "SMTPPwd"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(409, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "Password"
        '
        'txtemail
        '
        Me.txtemail.BackColor = System.Drawing.Color.Yellow
        Me.txtemail.Location = New System.Drawing.Point(469, 31)
        Me.txtemail.MaxLength = 128
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(311, 20)
        Me.txtemail.TabIndex = 81
        Me.txtemail.Tag = "SMTPMail"
        '
        'txtuser
        '
        Me.txtuser.BackColor = System.Drawing.Color.Yellow
        Me.txtuser.Location = New System.Drawing.Point(84, 57)
        Me.txtuser.MaxLength = 128
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(311, 20)
        Me.txtuser.TabIndex = 82
        Me.txtuser.Tag = "SMTPUser"
        '
        'txtSmtp
        '
        Me.txtSmtp.BackColor = System.Drawing.Color.Yellow
        Me.txtSmtp.Location = New System.Drawing.Point(84, 31)
        Me.txtSmtp.MaxLength = 50
        Me.txtSmtp.Name = "txtSmtp"
        Me.txtSmtp.Size = New System.Drawing.Size(311, 20)
        Me.txtSmtp.TabIndex = 80
        Me.txtSmtp.Tag = "SMTPServer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(430, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Email"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(48, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "User"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "Server SMTP"
        '
        'tabEmailAzioni
        '
        Me.tabEmailAzioni.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tabEmailAzioni.Controls.Add(Me.ckbSSLAZ)
        Me.tabEmailAzioni.Controls.Add(Me.btnTestaMailAz)
        Me.tabEmailAzioni.Controls.Add(Me.ckbAbilitaMailAZ)
        Me.tabEmailAzioni.Controls.Add(Me.ckbCCNAZ)
        Me.tabEmailAzioni.Controls.Add(Me.txtpwdAZ)
        Me.tabEmailAzioni.Controls.Add(Me.Label19)
        Me.tabEmailAzioni.Controls.Add(Me.txtemailAZ)
        Me.tabEmailAzioni.Controls.Add(Me.txtuserAZ)
        Me.tabEmailAzioni.Controls.Add(Me.txtSmtpAZ)
        Me.tabEmailAzioni.Controls.Add(Me.Label20)
        Me.tabEmailAzioni.Controls.Add(Me.Label21)
        Me.tabEmailAzioni.Controls.Add(Me.Label22)
        Me.tabEmailAzioni.Location = New System.Drawing.Point(4, 22)
        Me.tabEmailAzioni.Name = "tabEmailAzioni"
        Me.tabEmailAzioni.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEmailAzioni.Size = New System.Drawing.Size(799, 546)
        Me.tabEmailAzioni.TabIndex = 7
        Me.tabEmailAzioni.Text = "Email da Azioni"
        '
        'ckbSSLAZ
        '
        Me.ckbSSLAZ.AutoSize = True
        Me.ckbSSLAZ.Location = New System.Drawing.Point(268, 8)
        Me.ckbSSLAZ.Name = "ckbSSLAZ"
        Me.ckbSSLAZ.Size = New System.Drawing.Size(77, 17)
        Me.ckbSSLAZ.TabIndex = 103
        Me.ckbSSLAZ.Tag = "SMTPSSLAZ"
        Me.ckbSSLAZ.Text = "Abilita SSL"
        Me.ckbSSLAZ.UseVisualStyleBackColor = True
        '
        'btnTestaMailAz
        '
        Me.btnTestaMailAz.BackColor = System.Drawing.Color.SteelBlue
        Me.btnTestaMailAz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTestaMailAz.ForeColor = System.Drawing.Color.White
        Me.btnTestaMailAz.Location = New System.Drawing.Point(672, 83)
        Me.btnTestaMailAz.Name = "btnTestaMailAz"
        Me.btnTestaMailAz.Size = New System.Drawing.Size(108, 25)
        Me.btnTestaMailAz.TabIndex = 102
        Me.btnTestaMailAz.Text = "Testa invio e-mail "
        Me.btnTestaMailAz.UseVisualStyleBackColor = False
        '
        'ckbAbilitaMailAZ
        '
        Me.ckbAbilitaMailAZ.AutoSize = True
        Me.ckbAbilitaMailAZ.Location = New System.Drawing.Point(84, 8)
        Me.ckbAbilitaMailAZ.Name = "ckbAbilitaMailAZ"
        Me.ckbAbilitaMailAZ.Size = New System.Drawing.Size(109, 17)
        Me.ckbAbilitaMailAZ.TabIndex = 95
        Me.ckbAbilitaMailAZ.Tag = "SMTPAbilitaAZ"
        Me.ckbAbilitaMailAZ.Text = "Abilita invio e-mail"
        Me.ckbAbilitaMailAZ.UseVisualStyleBackColor = True
        '
        'ckbCCNAZ
        '
        Me.ckbCCNAZ.AutoSize = True
        Me.ckbCCNAZ.Checked = True
        Me.ckbCCNAZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbCCNAZ.Location = New System.Drawing.Point(492, 88)
        Me.ckbCCNAZ.Name = "ckbCCNAZ"
        Me.ckbCCNAZ.Size = New System.Drawing.Size(174, 17)
        Me.ckbCCNAZ.TabIndex = 100
        Me.ckbCCNAZ.Tag = "SMTPCCAZ"
        Me.ckbCCNAZ.Text = "Ricevi copia della e-mail inviata"
        Me.ckbCCNAZ.UseVisualStyleBackColor = True
        '
        'txtpwdAZ
        '
        Me.txtpwdAZ.BackColor = System.Drawing.Color.Yellow
        Me.txtpwdAZ.Location = New System.Drawing.Point(469, 57)
        Me.txtpwdAZ.MaxLength = 20
        Me.txtpwdAZ.Name = "txtpwdAZ"
        Me.txtpwdAZ.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwdAZ.Size = New System.Drawing.Size(311, 20)
        Me.txtpwdAZ.TabIndex = 99
        Me.txtpwdAZ.Tag = "SMTPPwdAZ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(409, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 13)
        Me.Label19.TabIndex = 93
        Me.Label19.Text = "Password"
        '
        'txtemailAZ
        '
        Me.txtemailAZ.BackColor = System.Drawing.Color.Yellow
        Me.txtemailAZ.Location = New System.Drawing.Point(469, 31)
        Me.txtemailAZ.MaxLength = 128
        Me.txtemailAZ.Name = "txtemailAZ"
        Me.txtemailAZ.Size = New System.Drawing.Size(311, 20)
        Me.txtemailAZ.TabIndex = 97
        Me.txtemailAZ.Tag = "SMTPMailAZ"
        '
        'txtuserAZ
        '
        Me.txtuserAZ.BackColor = System.Drawing.Color.Yellow
        Me.txtuserAZ.Location = New System.Drawing.Point(84, 57)
        Me.txtuserAZ.MaxLength = 128
        Me.txtuserAZ.Name = "txtuserAZ"
        Me.txtuserAZ.Size = New System.Drawing.Size(311, 20)
        Me.txtuserAZ.TabIndex = 98
        Me.txtuserAZ.Tag = "SMTPUserAZ"
        '
        'txtSmtpAZ
        '
        Me.txtSmtpAZ.BackColor = System.Drawing.Color.Yellow
        Me.txtSmtpAZ.Location = New System.Drawing.Point(84, 31)
        Me.txtSmtpAZ.MaxLength = 50
        Me.txtSmtpAZ.Name = "txtSmtpAZ"
        Me.txtSmtpAZ.Size = New System.Drawing.Size(311, 20)
        Me.txtSmtpAZ.TabIndex = 96
        Me.txtSmtpAZ.Tag = "SMTPServerAZ"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(430, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 92
        Me.Label20.Text = "Email"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(48, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 13)
        Me.Label21.TabIndex = 91
        Me.Label21.Text = "User"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 34)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 13)
        Me.Label22.TabIndex = 90
        Me.Label22.Text = "Server SMTP"
        '
        'TabPecFE
        '
        Me.TabPecFE.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabPecFE.Controls.Add(Me.Label46)
        Me.TabPecFE.Controls.Add(Me.txtPecSdi)
        Me.TabPecFE.Controls.Add(Me.Label16)
        Me.TabPecFE.Controls.Add(Me.btnTestaMailPecFE)
        Me.TabPecFE.Controls.Add(Me.ckbAbilitaMailPecFE)
        Me.TabPecFE.Controls.Add(Me.txtpwdPecFE)
        Me.TabPecFE.Controls.Add(Me.Label2)
        Me.TabPecFE.Controls.Add(Me.txtemailPecFE)
        Me.TabPecFE.Controls.Add(Me.txtuserPecFE)
        Me.TabPecFE.Controls.Add(Me.txtSmtpPecFE)
        Me.TabPecFE.Controls.Add(Me.Label3)
        Me.TabPecFE.Controls.Add(Me.Label4)
        Me.TabPecFE.Controls.Add(Me.Label13)
        Me.TabPecFE.Location = New System.Drawing.Point(4, 22)
        Me.TabPecFE.Name = "TabPecFE"
        Me.TabPecFE.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPecFE.Size = New System.Drawing.Size(799, 546)
        Me.TabPecFE.TabIndex = 8
        Me.TabPecFE.Text = "PEC per Fatturazione Elettronica"
        '
        'txtPecSdi
        '
        Me.txtPecSdi.BackColor = System.Drawing.Color.Yellow
        Me.txtPecSdi.Location = New System.Drawing.Point(107, 85)
        Me.txtPecSdi.MaxLength = 128
        Me.txtPecSdi.Name = "txtPecSdi"
        Me.txtPecSdi.Size = New System.Drawing.Size(288, 20)
        Me.txtPecSdi.TabIndex = 116
        Me.txtPecSdi.Tag = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(57, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 115
        Me.Label16.Text = "Pec Sdi"
        '
        'btnTestaMailPecFE
        '
        Me.btnTestaMailPecFE.BackColor = System.Drawing.Color.SteelBlue
        Me.btnTestaMailPecFE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTestaMailPecFE.ForeColor = System.Drawing.Color.White
        Me.btnTestaMailPecFE.Location = New System.Drawing.Point(672, 83)
        Me.btnTestaMailPecFE.Name = "btnTestaMailPecFE"
        Me.btnTestaMailPecFE.Size = New System.Drawing.Size(108, 25)
        Me.btnTestaMailPecFE.TabIndex = 114
        Me.btnTestaMailPecFE.Text = "Testa invio e-mail "
        Me.btnTestaMailPecFE.UseVisualStyleBackColor = False
        '
        'ckbAbilitaMailPecFE
        '
        Me.ckbAbilitaMailPecFE.AutoSize = True
        Me.ckbAbilitaMailPecFE.Location = New System.Drawing.Point(84, 8)
        Me.ckbAbilitaMailPecFE.Name = "ckbAbilitaMailPecFE"
        Me.ckbAbilitaMailPecFE.Size = New System.Drawing.Size(109, 17)
        Me.ckbAbilitaMailPecFE.TabIndex = 108
        Me.ckbAbilitaMailPecFE.Tag = "SMTPAbilitaPecFE"
        Me.ckbAbilitaMailPecFE.Text = "Abilita invio e-mail"
        Me.ckbAbilitaMailPecFE.UseVisualStyleBackColor = True
        '
        'txtpwdPecFE
        '
        Me.txtpwdPecFE.BackColor = System.Drawing.Color.Yellow
        Me.txtpwdPecFE.Location = New System.Drawing.Point(469, 57)
        Me.txtpwdPecFE.MaxLength = 20
        Me.txtpwdPecFE.Name = "txtpwdPecFE"
        Me.txtpwdPecFE.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwdPecFE.Size = New System.Drawing.Size(311, 20)
        Me.txtpwdPecFE.TabIndex = 112
        Me.txtpwdPecFE.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(409, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Password"
        '
        'txtemailPecFE
        '
        Me.txtemailPecFE.BackColor = System.Drawing.Color.Yellow
        Me.txtemailPecFE.Location = New System.Drawing.Point(469, 31)
        Me.txtemailPecFE.MaxLength = 128
        Me.txtemailPecFE.Name = "txtemailPecFE"
        Me.txtemailPecFE.Size = New System.Drawing.Size(311, 20)
        Me.txtemailPecFE.TabIndex = 110
        Me.txtemailPecFE.Tag = ""
        '
        'txtuserPecFE
        '
        Me.txtuserPecFE.BackColor = System.Drawing.Color.Yellow
        Me.txtuserPecFE.Location = New System.Drawing.Point(107, 57)
        Me.txtuserPecFE.MaxLength = 128
        Me.txtuserPecFE.Name = "txtuserPecFE"
        Me.txtuserPecFE.Size = New System.Drawing.Size(288, 20)
        Me.txtuserPecFE.TabIndex = 111
        Me.txtuserPecFE.Tag = ""
        '
        'txtSmtpPecFE
        '
        Me.txtSmtpPecFE.BackColor = System.Drawing.Color.Yellow
        Me.txtSmtpPecFE.Location = New System.Drawing.Point(107, 31)
        Me.txtSmtpPecFE.MaxLength = 50
        Me.txtSmtpPecFE.Name = "txtSmtpPecFE"
        Me.txtSmtpPecFE.Size = New System.Drawing.Size(288, 20)
        Me.txtSmtpPecFE.TabIndex = 109
        Me.txtSmtpPecFE.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(430, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "Email"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "User"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "Server SMTP"
        '
        'TabAccountSms
        '
        Me.TabAccountSms.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabAccountSms.Controls.Add(Me.Label12)
        Me.TabAccountSms.Controls.Add(Me.Pnl_smsDisponibili)
        Me.TabAccountSms.Controls.Add(Me.btn_ValidaeCheckCredito)
        Me.TabAccountSms.Controls.Add(Me.txt_mittenteSMS)
        Me.TabAccountSms.Controls.Add(Me.Label11)
        Me.TabAccountSms.Controls.Add(Me.txt_pwdsms)
        Me.TabAccountSms.Controls.Add(Me.Label1)
        Me.TabAccountSms.Controls.Add(Me.txt_UserSMS)
        Me.TabAccountSms.Controls.Add(Me.Label10)
        Me.TabAccountSms.Location = New System.Drawing.Point(4, 22)
        Me.TabAccountSms.Name = "TabAccountSms"
        Me.TabAccountSms.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccountSms.Size = New System.Drawing.Size(799, 546)
        Me.TabAccountSms.TabIndex = 6
        Me.TabAccountSms.Text = "Account Sms"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(62, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(308, 40)
        Me.Label12.TabIndex = 94
        Me.Label12.Text = "Dopo aver inserito le credenziali è necessario riavviare il programma per attivar" & _
    "e l'invio degli sms."
        '
        'Pnl_smsDisponibili
        '
        Me.Pnl_smsDisponibili.Controls.Add(Me.Label15)
        Me.Pnl_smsDisponibili.Controls.Add(Me.lbl_nSMSMEDIA)
        Me.Pnl_smsDisponibili.Location = New System.Drawing.Point(466, 105)
        Me.Pnl_smsDisponibili.Name = "Pnl_smsDisponibili"
        Me.Pnl_smsDisponibili.Size = New System.Drawing.Size(311, 33)
        Me.Pnl_smsDisponibili.TabIndex = 91
        Me.Pnl_smsDisponibili.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(3, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 13)
        Me.Label15.TabIndex = 93
        Me.Label15.Text = "Numero SMS disponibili:"
        '
        'lbl_nSMSMEDIA
        '
        Me.lbl_nSMSMEDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nSMSMEDIA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl_nSMSMEDIA.Location = New System.Drawing.Point(149, 7)
        Me.lbl_nSMSMEDIA.Name = "lbl_nSMSMEDIA"
        Me.lbl_nSMSMEDIA.Size = New System.Drawing.Size(89, 13)
        Me.lbl_nSMSMEDIA.TabIndex = 91
        Me.lbl_nSMSMEDIA.Text = "0"
        Me.lbl_nSMSMEDIA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_ValidaeCheckCredito
        '
        Me.btn_ValidaeCheckCredito.BackColor = System.Drawing.Color.SteelBlue
        Me.btn_ValidaeCheckCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ValidaeCheckCredito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ValidaeCheckCredito.ForeColor = System.Drawing.Color.White
        Me.btn_ValidaeCheckCredito.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ValidaeCheckCredito.Location = New System.Drawing.Point(466, 67)
        Me.btn_ValidaeCheckCredito.Name = "btn_ValidaeCheckCredito"
        Me.btn_ValidaeCheckCredito.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btn_ValidaeCheckCredito.Size = New System.Drawing.Size(311, 32)
        Me.btn_ValidaeCheckCredito.TabIndex = 90
        Me.btn_ValidaeCheckCredito.Text = "Valida utenza e Controlla credito"
        Me.btn_ValidaeCheckCredito.UseVisualStyleBackColor = False
        '
        'txt_mittenteSMS
        '
        Me.txt_mittenteSMS.BackColor = System.Drawing.Color.Yellow
        Me.txt_mittenteSMS.Location = New System.Drawing.Point(65, 15)
        Me.txt_mittenteSMS.MaxLength = 128
        Me.txt_mittenteSMS.Name = "txt_mittenteSMS"
        Me.txt_mittenteSMS.Size = New System.Drawing.Size(265, 20)
        Me.txt_mittenteSMS.TabIndex = 89
        Me.txt_mittenteSMS.Tag = "MITTENTESMS"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "Mittente"
        '
        'txt_pwdsms
        '
        Me.txt_pwdsms.BackColor = System.Drawing.Color.Yellow
        Me.txt_pwdsms.Location = New System.Drawing.Point(466, 41)
        Me.txt_pwdsms.MaxLength = 20
        Me.txt_pwdsms.Name = "txt_pwdsms"
        Me.txt_pwdsms.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_pwdsms.Size = New System.Drawing.Size(311, 20)
        Me.txt_pwdsms.TabIndex = 87
        Me.txt_pwdsms.Tag = "PASSWORDSMS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(406, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Password"
        '
        'txt_UserSMS
        '
        Me.txt_UserSMS.BackColor = System.Drawing.Color.Yellow
        Me.txt_UserSMS.Location = New System.Drawing.Point(466, 15)
        Me.txt_UserSMS.MaxLength = 128
        Me.txt_UserSMS.Name = "txt_UserSMS"
        Me.txt_UserSMS.Size = New System.Drawing.Size(311, 20)
        Me.txt_UserSMS.TabIndex = 86
        Me.txt_UserSMS.Tag = "USERSMS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(431, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "User"
        '
        'cmdSalva
        '
        Me.cmdSalva.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSalva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalva.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalva.ForeColor = System.Drawing.Color.White
        Me.cmdSalva.Image = Global.GestionaleSemplice.My.Resources.Resources.salva2
        Me.cmdSalva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalva.Location = New System.Drawing.Point(662, 586)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSalva.Size = New System.Drawing.Size(144, 32)
        Me.cmdSalva.TabIndex = 1
        Me.cmdSalva.Text = "Salva"
        Me.cmdSalva.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(548, 586)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(113, 32)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Chiudi"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label46
        '
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(104, 146)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(277, 135)
        Me.Label46.TabIndex = 129
        Me.Label46.Text = resources.GetString("Label46.Text")
        '
        'FrmAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 624)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.tabOpzioni)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAccount"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opzioni"
        Me.tabOpzioni.ResumeLayout(False)
        Me.tabMail.ResumeLayout(False)
        Me.tabMail.PerformLayout()
        Me.tabEmailAzioni.ResumeLayout(False)
        Me.tabEmailAzioni.PerformLayout()
        Me.TabPecFE.ResumeLayout(False)
        Me.TabPecFE.PerformLayout()
        Me.TabAccountSms.ResumeLayout(False)
        Me.TabAccountSms.PerformLayout()
        Me.Pnl_smsDisponibili.ResumeLayout(False)
        Me.Pnl_smsDisponibili.PerformLayout()
        CType(Me.SettingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabOpzioni As System.Windows.Forms.TabControl
    Friend WithEvents cmdSalva As System.Windows.Forms.Button
    Friend WithEvents SettingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents fbd_PrintFilePath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tabMail As System.Windows.Forms.TabPage
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtOggetto As System.Windows.Forms.TextBox
    Friend WithEvents ckbSSL As System.Windows.Forms.CheckBox
    Friend WithEvents btnTestaMail As System.Windows.Forms.Button
    Friend WithEvents ckbAbilitaMail As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtmsg_old As System.Windows.Forms.TextBox
    Friend WithEvents ckbCCN As System.Windows.Forms.CheckBox
    Friend WithEvents txtpwd As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents txtuser As System.Windows.Forms.TextBox
    Friend WithEvents txtSmtp As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabAccountSms As System.Windows.Forms.TabPage
    Friend WithEvents txt_pwdsms As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_UserSMS As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_mittenteSMS As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btn_ValidaeCheckCredito As System.Windows.Forms.Button
    Friend WithEvents Pnl_smsDisponibili As System.Windows.Forms.Panel
    Friend WithEvents lbl_nSMSMEDIA As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents fbd_AllegatiFilePath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tabEmailAzioni As System.Windows.Forms.TabPage
    Friend WithEvents ckbSSLAZ As System.Windows.Forms.CheckBox
    Friend WithEvents btnTestaMailAz As System.Windows.Forms.Button
    Friend WithEvents ckbAbilitaMailAZ As System.Windows.Forms.CheckBox
    Friend WithEvents ckbCCNAZ As System.Windows.Forms.CheckBox
    Friend WithEvents txtpwdAZ As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtemailAZ As System.Windows.Forms.TextBox
    Friend WithEvents txtuserAZ As System.Windows.Forms.TextBox
    Friend WithEvents txtSmtpAZ As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents HtmlEditor1 As WinHtmlEditor.HtmlEditor
    Friend WithEvents TabPecFE As System.Windows.Forms.TabPage
    Friend WithEvents btnTestaMailPecFE As System.Windows.Forms.Button
    Friend WithEvents ckbAbilitaMailPecFE As System.Windows.Forms.CheckBox
    Friend WithEvents txtpwdPecFE As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtemailPecFE As System.Windows.Forms.TextBox
    Friend WithEvents txtuserPecFE As System.Windows.Forms.TextBox
    Friend WithEvents txtSmtpPecFE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPecSdi As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
End Class
