<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Opzioni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabOpzioni = New System.Windows.Forms.TabControl()
        Me.tabGenerali = New System.Windows.Forms.TabPage()
        Me.txt_StringaConnessione = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CboRegimi = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btn_AllegatiFilePath = New System.Windows.Forms.Button()
        Me.txt_AllegatiFilePath = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAggInt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chk_abiddt = New System.Windows.Forms.CheckBox()
        Me.chk_valutemultiple = New System.Windows.Forms.CheckBox()
        Me.chk_ContrRitAcconto = New System.Windows.Forms.CheckBox()
        Me.ChkRitenutaAcconto = New System.Windows.Forms.CheckBox()
        Me.chk_numNotecredito = New System.Windows.Forms.CheckBox()
        Me.txtContributiVal = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtContributiDes = New System.Windows.Forms.TextBox()
        Me.ckbContributi = New System.Windows.Forms.CheckBox()
        Me.Chk_RegimeMinimi = New System.Windows.Forms.CheckBox()
        Me.chk_GestTipoDDT = New System.Windows.Forms.CheckBox()
        Me.txt_DesRifFattura = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabFE = New System.Windows.Forms.TabPage()
        Me.btnconfigdatipec = New System.Windows.Forms.Button()
        Me.PnlPartner = New System.Windows.Forms.Panel()
        Me.txtpwdpartner = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtuserpartner = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OptPec = New System.Windows.Forms.RadioButton()
        Me.optSemplice = New System.Windows.Forms.RadioButton()
        Me.OptPartner = New System.Windows.Forms.RadioButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fbd_PrintFilePath = New System.Windows.Forms.FolderBrowserDialog()
        Me.fbd_AllegatiFilePath = New System.Windows.Forms.FolderBrowserDialog()
        Me.fbd_PCH4FilePath = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdSalva = New System.Windows.Forms.Button()
        Me.SettingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.tabOpzioni.SuspendLayout()
        Me.tabGenerali.SuspendLayout()
        Me.TabFE.SuspendLayout()
        Me.PnlPartner.SuspendLayout()
        CType(Me.SettingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOpzioni
        '
        Me.tabOpzioni.Controls.Add(Me.tabGenerali)
        Me.tabOpzioni.Controls.Add(Me.TabFE)
        Me.tabOpzioni.Location = New System.Drawing.Point(-1, 3)
        Me.tabOpzioni.Name = "tabOpzioni"
        Me.tabOpzioni.SelectedIndex = 0
        Me.tabOpzioni.Size = New System.Drawing.Size(525, 477)
        Me.tabOpzioni.TabIndex = 0
        '
        'tabGenerali
        '
        Me.tabGenerali.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tabGenerali.Controls.Add(Me.txt_StringaConnessione)
        Me.tabGenerali.Controls.Add(Me.Label31)
        Me.tabGenerali.Controls.Add(Me.CboRegimi)
        Me.tabGenerali.Controls.Add(Me.Label33)
        Me.tabGenerali.Controls.Add(Me.btn_AllegatiFilePath)
        Me.tabGenerali.Controls.Add(Me.txt_AllegatiFilePath)
        Me.tabGenerali.Controls.Add(Me.Label16)
        Me.tabGenerali.Controls.Add(Me.txtAggInt)
        Me.tabGenerali.Controls.Add(Me.Label13)
        Me.tabGenerali.Controls.Add(Me.chk_abiddt)
        Me.tabGenerali.Controls.Add(Me.chk_valutemultiple)
        Me.tabGenerali.Controls.Add(Me.chk_ContrRitAcconto)
        Me.tabGenerali.Controls.Add(Me.ChkRitenutaAcconto)
        Me.tabGenerali.Controls.Add(Me.chk_numNotecredito)
        Me.tabGenerali.Controls.Add(Me.txtContributiVal)
        Me.tabGenerali.Controls.Add(Me.Label4)
        Me.tabGenerali.Controls.Add(Me.txtContributiDes)
        Me.tabGenerali.Controls.Add(Me.ckbContributi)
        Me.tabGenerali.Controls.Add(Me.Chk_RegimeMinimi)
        Me.tabGenerali.Controls.Add(Me.chk_GestTipoDDT)
        Me.tabGenerali.Controls.Add(Me.txt_DesRifFattura)
        Me.tabGenerali.Controls.Add(Me.Label2)
        Me.tabGenerali.Location = New System.Drawing.Point(4, 22)
        Me.tabGenerali.Name = "tabGenerali"
        Me.tabGenerali.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGenerali.Size = New System.Drawing.Size(517, 451)
        Me.tabGenerali.TabIndex = 2
        Me.tabGenerali.Text = "Generali"
        '
        'txt_StringaConnessione
        '
        Me.txt_StringaConnessione.BackColor = System.Drawing.Color.Yellow
        Me.txt_StringaConnessione.Location = New System.Drawing.Point(146, 422)
        Me.txt_StringaConnessione.MaxLength = 500
        Me.txt_StringaConnessione.Multiline = True
        Me.txt_StringaConnessione.Name = "txt_StringaConnessione"
        Me.txt_StringaConnessione.Size = New System.Drawing.Size(362, 25)
        Me.txt_StringaConnessione.TabIndex = 89
        Me.txt_StringaConnessione.Tag = ""
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 428)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(125, 13)
        Me.Label31.TabIndex = 88
        Me.Label31.Text = "Istanza Server DataBase"
        '
        'CboRegimi
        '
        Me.CboRegimi.BackColor = System.Drawing.Color.White
        Me.CboRegimi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRegimi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboRegimi.ForeColor = System.Drawing.Color.Black
        Me.CboRegimi.FormattingEnabled = True
        Me.CboRegimi.Location = New System.Drawing.Point(168, 86)
        Me.CboRegimi.Name = "CboRegimi"
        Me.CboRegimi.Size = New System.Drawing.Size(171, 21)
        Me.CboRegimi.TabIndex = 87
        Me.CboRegimi.Tag = "ABIREGCONMIN"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(77, 89)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 13)
        Me.Label33.TabIndex = 86
        Me.Label33.Text = "Regime di favore:"
        '
        'btn_AllegatiFilePath
        '
        Me.btn_AllegatiFilePath.BackColor = System.Drawing.Color.SteelBlue
        Me.btn_AllegatiFilePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_AllegatiFilePath.ForeColor = System.Drawing.Color.White
        Me.btn_AllegatiFilePath.Location = New System.Drawing.Point(480, 114)
        Me.btn_AllegatiFilePath.Name = "btn_AllegatiFilePath"
        Me.btn_AllegatiFilePath.Size = New System.Drawing.Size(28, 38)
        Me.btn_AllegatiFilePath.TabIndex = 85
        Me.btn_AllegatiFilePath.Text = "..."
        Me.btn_AllegatiFilePath.UseVisualStyleBackColor = False
        '
        'txt_AllegatiFilePath
        '
        Me.txt_AllegatiFilePath.Location = New System.Drawing.Point(167, 114)
        Me.txt_AllegatiFilePath.Multiline = True
        Me.txt_AllegatiFilePath.Name = "txt_AllegatiFilePath"
        Me.txt_AllegatiFilePath.Size = New System.Drawing.Size(307, 38)
        Me.txt_AllegatiFilePath.TabIndex = 84
        Me.txt_AllegatiFilePath.Tag = "AllegatiFilePath"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(77, 114)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 29)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "FilePath Allegati"
        '
        'txtAggInt
        '
        Me.txtAggInt.Location = New System.Drawing.Point(147, 382)
        Me.txtAggInt.MaxLength = 500
        Me.txtAggInt.Multiline = True
        Me.txtAggInt.Name = "txtAggInt"
        Me.txtAggInt.Size = New System.Drawing.Size(361, 38)
        Me.txtAggInt.TabIndex = 81
        Me.txtAggInt.Tag = "TestoAggIntestazione"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 382)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 38)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Testo Agg. Intestazione"
        '
        'chk_abiddt
        '
        Me.chk_abiddt.AutoSize = True
        Me.chk_abiddt.Location = New System.Drawing.Point(80, 269)
        Me.chk_abiddt.Name = "chk_abiddt"
        Me.chk_abiddt.Size = New System.Drawing.Size(167, 17)
        Me.chk_abiddt.TabIndex = 80
        Me.chk_abiddt.Tag = "FLGABIDDT"
        Me.chk_abiddt.Text = "Abilita Documenti di Trasporto"
        Me.chk_abiddt.UseVisualStyleBackColor = True
        '
        'chk_valutemultiple
        '
        Me.chk_valutemultiple.AutoSize = True
        Me.chk_valutemultiple.Location = New System.Drawing.Point(80, 246)
        Me.chk_valutemultiple.Name = "chk_valutemultiple"
        Me.chk_valutemultiple.Size = New System.Drawing.Size(94, 17)
        Me.chk_valutemultiple.TabIndex = 79
        Me.chk_valutemultiple.Tag = "FLGVALUTEMULTIPLE"
        Me.chk_valutemultiple.Text = "Valute multiple"
        Me.chk_valutemultiple.UseVisualStyleBackColor = True
        '
        'chk_ContrRitAcconto
        '
        Me.chk_ContrRitAcconto.AutoSize = True
        Me.chk_ContrRitAcconto.Location = New System.Drawing.Point(156, 226)
        Me.chk_ContrRitAcconto.Name = "chk_ContrRitAcconto"
        Me.chk_ContrRitAcconto.Size = New System.Drawing.Size(160, 17)
        Me.chk_ContrRitAcconto.TabIndex = 78
        Me.chk_ContrRitAcconto.Tag = "FLGCONTRRITACCONTO"
        Me.chk_ContrRitAcconto.Text = "soggetti a ritenuta d'acconto"
        Me.chk_ContrRitAcconto.UseVisualStyleBackColor = True
        '
        'ChkRitenutaAcconto
        '
        Me.ChkRitenutaAcconto.AutoSize = True
        Me.ChkRitenutaAcconto.Location = New System.Drawing.Point(80, 178)
        Me.ChkRitenutaAcconto.Name = "ChkRitenutaAcconto"
        Me.ChkRitenutaAcconto.Size = New System.Drawing.Size(156, 17)
        Me.ChkRitenutaAcconto.TabIndex = 77
        Me.ChkRitenutaAcconto.Tag = "FLGRITACCONTO"
        Me.ChkRitenutaAcconto.Text = "Gestione ritenuta d'acconto"
        Me.ChkRitenutaAcconto.UseVisualStyleBackColor = True
        '
        'chk_numNotecredito
        '
        Me.chk_numNotecredito.AutoSize = True
        Me.chk_numNotecredito.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_numNotecredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_numNotecredito.ForeColor = System.Drawing.Color.Black
        Me.chk_numNotecredito.Location = New System.Drawing.Point(80, 158)
        Me.chk_numNotecredito.Name = "chk_numNotecredito"
        Me.chk_numNotecredito.Size = New System.Drawing.Size(206, 17)
        Me.chk_numNotecredito.TabIndex = 76
        Me.chk_numNotecredito.Tag = "FLGNUMNOTECREDITO"
        Me.chk_numNotecredito.Text = "Numera note di credito separatamente"
        Me.chk_numNotecredito.UseVisualStyleBackColor = True
        '
        'txtContributiVal
        '
        Me.txtContributiVal.BackColor = System.Drawing.Color.Yellow
        Me.txtContributiVal.Location = New System.Drawing.Point(371, 201)
        Me.txtContributiVal.MaxLength = 4
        Me.txtContributiVal.Name = "txtContributiVal"
        Me.txtContributiVal.Size = New System.Drawing.Size(36, 20)
        Me.txtContributiVal.TabIndex = 75
        Me.txtContributiVal.Tag = "ContributiVal"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(333, 203)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "Tasso"
        '
        'txtContributiDes
        '
        Me.txtContributiDes.BackColor = System.Drawing.Color.Yellow
        Me.txtContributiDes.Location = New System.Drawing.Point(156, 200)
        Me.txtContributiDes.MaxLength = 100
        Me.txtContributiDes.Name = "txtContributiDes"
        Me.txtContributiDes.Size = New System.Drawing.Size(165, 20)
        Me.txtContributiDes.TabIndex = 73
        Me.txtContributiDes.Tag = "ContributiDes"
        '
        'ckbContributi
        '
        Me.ckbContributi.AutoSize = True
        Me.ckbContributi.Location = New System.Drawing.Point(80, 200)
        Me.ckbContributi.Name = "ckbContributi"
        Me.ckbContributi.Size = New System.Drawing.Size(70, 17)
        Me.ckbContributi.TabIndex = 72
        Me.ckbContributi.Tag = "ContributiAbilita"
        Me.ckbContributi.Text = "Contributi"
        Me.ckbContributi.UseVisualStyleBackColor = True
        '
        'Chk_RegimeMinimi
        '
        Me.Chk_RegimeMinimi.AutoSize = True
        Me.Chk_RegimeMinimi.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_RegimeMinimi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_RegimeMinimi.ForeColor = System.Drawing.Color.Black
        Me.Chk_RegimeMinimi.Location = New System.Drawing.Point(337, 88)
        Me.Chk_RegimeMinimi.Name = "Chk_RegimeMinimi"
        Me.Chk_RegimeMinimi.Size = New System.Drawing.Size(123, 17)
        Me.Chk_RegimeMinimi.TabIndex = 64
        Me.Chk_RegimeMinimi.Tag = "REGCONMIN"
        Me.Chk_RegimeMinimi.Text = " default per le fatture"
        Me.Chk_RegimeMinimi.UseVisualStyleBackColor = True
        '
        'chk_GestTipoDDT
        '
        Me.chk_GestTipoDDT.AutoSize = True
        Me.chk_GestTipoDDT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_GestTipoDDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_GestTipoDDT.ForeColor = System.Drawing.Color.Black
        Me.chk_GestTipoDDT.Location = New System.Drawing.Point(77, 65)
        Me.chk_GestTipoDDT.Name = "chk_GestTipoDDT"
        Me.chk_GestTipoDDT.Size = New System.Drawing.Size(163, 17)
        Me.chk_GestTipoDDT.TabIndex = 63
        Me.chk_GestTipoDDT.Tag = "VISTIPODDT"
        Me.chk_GestTipoDDT.Text = "Visualizza Instestazione DDT"
        Me.chk_GestTipoDDT.UseVisualStyleBackColor = True
        '
        'txt_DesRifFattura
        '
        Me.txt_DesRifFattura.Location = New System.Drawing.Point(147, 6)
        Me.txt_DesRifFattura.MaxLength = 100
        Me.txt_DesRifFattura.Multiline = True
        Me.txt_DesRifFattura.Name = "txt_DesRifFattura"
        Me.txt_DesRifFattura.Size = New System.Drawing.Size(361, 42)
        Me.txt_DesRifFattura.TabIndex = 62
        Me.txt_DesRifFattura.Tag = "DesRifFattura"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Testo Riferimento Fattura"
        '
        'TabFE
        '
        Me.TabFE.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabFE.Controls.Add(Me.btnconfigdatipec)
        Me.TabFE.Controls.Add(Me.PnlPartner)
        Me.TabFE.Controls.Add(Me.OptPec)
        Me.TabFE.Controls.Add(Me.optSemplice)
        Me.TabFE.Controls.Add(Me.OptPartner)
        Me.TabFE.Location = New System.Drawing.Point(4, 22)
        Me.TabFE.Name = "TabFE"
        Me.TabFE.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFE.Size = New System.Drawing.Size(517, 451)
        Me.TabFE.TabIndex = 4
        Me.TabFE.Text = "Fatturazione Elettronica"
        '
        'btnconfigdatipec
        '
        Me.btnconfigdatipec.BackColor = System.Drawing.Color.SteelBlue
        Me.btnconfigdatipec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnconfigdatipec.ForeColor = System.Drawing.Color.White
        Me.btnconfigdatipec.Location = New System.Drawing.Point(59, 73)
        Me.btnconfigdatipec.Name = "btnconfigdatipec"
        Me.btnconfigdatipec.Size = New System.Drawing.Size(110, 25)
        Me.btnconfigdatipec.TabIndex = 159
        Me.btnconfigdatipec.Text = "Configura dati PEC "
        Me.btnconfigdatipec.UseVisualStyleBackColor = False
        Me.btnconfigdatipec.Visible = False
        '
        'PnlPartner
        '
        Me.PnlPartner.Controls.Add(Me.txtpwdpartner)
        Me.PnlPartner.Controls.Add(Me.Label6)
        Me.PnlPartner.Controls.Add(Me.txtuserpartner)
        Me.PnlPartner.Controls.Add(Me.Label8)
        Me.PnlPartner.Controls.Add(Me.Label3)
        Me.PnlPartner.Location = New System.Drawing.Point(9, 133)
        Me.PnlPartner.Name = "PnlPartner"
        Me.PnlPartner.Size = New System.Drawing.Size(499, 106)
        Me.PnlPartner.TabIndex = 158
        Me.PnlPartner.Visible = False
        '
        'txtpwdpartner
        '
        Me.txtpwdpartner.BackColor = System.Drawing.Color.Yellow
        Me.txtpwdpartner.Location = New System.Drawing.Point(72, 29)
        Me.txtpwdpartner.MaxLength = 20
        Me.txtpwdpartner.Name = "txtpwdpartner"
        Me.txtpwdpartner.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwdpartner.Size = New System.Drawing.Size(134, 20)
        Me.txtpwdpartner.TabIndex = 158
        Me.txtpwdpartner.Tag = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "Password"
        '
        'txtuserpartner
        '
        Me.txtuserpartner.BackColor = System.Drawing.Color.Yellow
        Me.txtuserpartner.Location = New System.Drawing.Point(72, 3)
        Me.txtuserpartner.MaxLength = 128
        Me.txtuserpartner.Name = "txtuserpartner"
        Me.txtuserpartner.Size = New System.Drawing.Size(134, 20)
        Me.txtuserpartner.TabIndex = 157
        Me.txtuserpartner.Tag = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(36, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 155
        Me.Label8.Text = "User"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(69, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(405, 43)
        Me.Label3.TabIndex = 154
        Me.Label3.Text = "Il ""CODICE DESTINATARIO"" da comunicare ai fornitori per l'emissione delle fatture " &
    "e la ricezione del ciclo passivo tramite il nostro partner è X2PH38J"
        '
        'OptPec
        '
        Me.OptPec.AutoSize = True
        Me.OptPec.Location = New System.Drawing.Point(45, 50)
        Me.OptPec.Name = "OptPec"
        Me.OptPec.Size = New System.Drawing.Size(203, 17)
        Me.OptPec.TabIndex = 157
        Me.OptPec.Tag = ""
        Me.OptPec.Text = "Generazione Xml ed invio tramite PEC"
        Me.OptPec.UseVisualStyleBackColor = True
        '
        'optSemplice
        '
        Me.optSemplice.AutoSize = True
        Me.optSemplice.Checked = True
        Me.optSemplice.Location = New System.Drawing.Point(45, 20)
        Me.optSemplice.Name = "optSemplice"
        Me.optSemplice.Size = New System.Drawing.Size(105, 17)
        Me.optSemplice.TabIndex = 156
        Me.optSemplice.TabStop = True
        Me.optSemplice.Tag = ""
        Me.optSemplice.Text = "Generazione Xml"
        Me.optSemplice.UseVisualStyleBackColor = True
        '
        'OptPartner
        '
        Me.OptPartner.AutoSize = True
        Me.OptPartner.Location = New System.Drawing.Point(45, 110)
        Me.OptPartner.Name = "OptPartner"
        Me.OptPartner.Size = New System.Drawing.Size(216, 17)
        Me.OptPartner.TabIndex = 155
        Me.OptPartner.Tag = ""
        Me.OptPartner.Text = "Generazione Xml ed invio tramite Partner"
        Me.OptPartner.UseVisualStyleBackColor = True
        Me.OptPartner.Visible = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(260, 486)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(113, 32)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Chiudi"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSalva
        '
        Me.cmdSalva.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSalva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalva.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalva.ForeColor = System.Drawing.Color.White
        Me.cmdSalva.Image = My.Resources.Resources.salva2
        Me.cmdSalva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalva.Location = New System.Drawing.Point(374, 486)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSalva.Size = New System.Drawing.Size(144, 32)
        Me.cmdSalva.TabIndex = 1
        Me.cmdSalva.Text = "Salva"
        Me.cmdSalva.UseVisualStyleBackColor = False
        '
        'Opzioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(523, 518)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.tabOpzioni)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Opzioni"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opzioni"
        Me.tabOpzioni.ResumeLayout(False)
        Me.tabGenerali.ResumeLayout(False)
        Me.tabGenerali.PerformLayout()
        Me.TabFE.ResumeLayout(False)
        Me.TabFE.PerformLayout()
        Me.PnlPartner.ResumeLayout(False)
        Me.PnlPartner.PerformLayout()
        CType(Me.SettingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOpzioni As System.Windows.Forms.TabControl
    Friend WithEvents cmdSalva As System.Windows.Forms.Button
    Friend WithEvents SettingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tabGenerali As TabPage
    Friend WithEvents cmdClose As Button
    Friend WithEvents txt_DesRifFattura As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chk_GestTipoDDT As CheckBox
    Friend WithEvents Chk_RegimeMinimi As CheckBox
    Friend WithEvents fbd_PrintFilePath As FolderBrowserDialog
    Friend WithEvents ckbContributi As System.Windows.Forms.CheckBox
    Friend WithEvents txtContributiDes As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtContributiVal As System.Windows.Forms.TextBox
    Friend WithEvents chk_numNotecredito As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRitenutaAcconto As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ContrRitAcconto As System.Windows.Forms.CheckBox
    Friend WithEvents chk_valutemultiple As System.Windows.Forms.CheckBox
    Friend WithEvents chk_abiddt As System.Windows.Forms.CheckBox
    Friend WithEvents txtAggInt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btn_AllegatiFilePath As System.Windows.Forms.Button
    Friend WithEvents txt_AllegatiFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents fbd_AllegatiFilePath As FolderBrowserDialog
    Friend WithEvents fbd_PCH4FilePath As FolderBrowserDialog
    Friend WithEvents CboRegimi As ComboBox
    Friend WithEvents Label33 As Label
    Friend WithEvents txt_StringaConnessione As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents TabFE As System.Windows.Forms.TabPage
    Friend WithEvents OptPartner As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OptPec As System.Windows.Forms.RadioButton
    Friend WithEvents optSemplice As System.Windows.Forms.RadioButton
    Friend WithEvents PnlPartner As System.Windows.Forms.Panel
    Friend WithEvents txtpwdpartner As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtuserpartner As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnconfigdatipec As System.Windows.Forms.Button
End Class
