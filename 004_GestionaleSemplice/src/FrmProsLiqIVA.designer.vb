Partial Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblDataFattura = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboPartizione = New System.Windows.Forms.ComboBox()
        Me.cboAnno = New System.Windows.Forms.ComboBox()
        Me.chkgroupbyNumerazione = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblimpdaversare = New System.Windows.Forms.Label()
        Me.lblMaggio = New System.Windows.Forms.Label()
        Me.lblTotIVA = New System.Windows.Forms.Label()
        Me.lbldesimpdaversare = New System.Windows.Forms.Label()
        Me.lnk_Magg = New System.Windows.Forms.LinkLabel()
        Me.lblDesTotIVA = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblSaldoPrec = New System.Windows.Forms.Label()
        Me.lblAcconto = New System.Windows.Forms.Label()
        Me.lblproRata = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lnkSaldoPrecedente = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkAcconto = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnkProrata = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotIVAcredito = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotIVAdebito = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTotDocVendite = New System.Windows.Forms.Label()
        Me.lblTotDocAcquisti = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentiPerCommercialistaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProspettoLiquidazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroIVAAcquistiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroIvaAnaliticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SinteticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFattureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cboSegnoImporto = New System.Windows.Forms.ComboBox()
        Me.txt_Importo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboTipologia = New System.Windows.Forms.ComboBox()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.txt_UltimoExport = New System.Windows.Forms.TextBox()
        Me.lbl_UltimoExport = New System.Windows.Forms.Label()
        Me.ckbRiesporta = New System.Windows.Forms.CheckBox()
        Me.pnlDate = New System.Windows.Forms.Panel()
        Me.btnAggiornaListe = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpDataAl = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataDal = New System.Windows.Forms.DateTimePicker()
        Me.ckbSelezionaDate = New System.Windows.Forms.CheckBox()
        Me.dgrAcquisti = New GestionaleSemplice.GridViewStandard()
        Me.dgrVendite = New GestionaleSemplice.GridViewStandard()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlDate.SuspendLayout()
        CType(Me.dgrAcquisti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgrVendite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDataFattura
        '
        Me.lblDataFattura.AutoSize = True
        Me.lblDataFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataFattura.Location = New System.Drawing.Point(1, 31)
        Me.lblDataFattura.Name = "lblDataFattura"
        Me.lblDataFattura.Size = New System.Drawing.Size(64, 17)
        Me.lblDataFattura.TabIndex = 9
        Me.lblDataFattura.Text = "Periodo"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'cboPartizione
        '
        Me.cboPartizione.DisplayMember = "idIndirizzoCliente"
        Me.cboPartizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPartizione.FormattingEnabled = True
        Me.cboPartizione.Location = New System.Drawing.Point(71, 28)
        Me.cboPartizione.Name = "cboPartizione"
        Me.cboPartizione.Size = New System.Drawing.Size(169, 21)
        Me.cboPartizione.TabIndex = 95
        Me.cboPartizione.ValueMember = "idIndirizzoCliente"
        '
        'cboAnno
        '
        Me.cboAnno.DisplayMember = "idIndirizzoCliente"
        Me.cboAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnno.FormattingEnabled = True
        Me.cboAnno.Location = New System.Drawing.Point(246, 28)
        Me.cboAnno.Name = "cboAnno"
        Me.cboAnno.Size = New System.Drawing.Size(68, 21)
        Me.cboAnno.TabIndex = 96
        Me.cboAnno.ValueMember = "idIndirizzoCliente"
        '
        'chkgroupbyNumerazione
        '
        Me.chkgroupbyNumerazione.AutoSize = True
        Me.chkgroupbyNumerazione.Location = New System.Drawing.Point(534, 31)
        Me.chkgroupbyNumerazione.Name = "chkgroupbyNumerazione"
        Me.chkgroupbyNumerazione.Size = New System.Drawing.Size(160, 17)
        Me.chkgroupbyNumerazione.TabIndex = 118
        Me.chkgroupbyNumerazione.Text = "Raggruppa per numerazione"
        Me.chkgroupbyNumerazione.UseVisualStyleBackColor = True
        Me.chkgroupbyNumerazione.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblimpdaversare)
        Me.GroupBox1.Controls.Add(Me.lblMaggio)
        Me.GroupBox1.Controls.Add(Me.lblTotIVA)
        Me.GroupBox1.Controls.Add(Me.lbldesimpdaversare)
        Me.GroupBox1.Controls.Add(Me.lnk_Magg)
        Me.GroupBox1.Controls.Add(Me.lblDesTotIVA)
        Me.GroupBox1.Location = New System.Drawing.Point(531, 571)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(314, 62)
        Me.GroupBox1.TabIndex = 129
        Me.GroupBox1.TabStop = False
        '
        'lblimpdaversare
        '
        Me.lblimpdaversare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimpdaversare.Location = New System.Drawing.Point(128, 42)
        Me.lblimpdaversare.Name = "lblimpdaversare"
        Me.lblimpdaversare.Size = New System.Drawing.Size(70, 14)
        Me.lblimpdaversare.TabIndex = 144
        Me.lblimpdaversare.Text = "-"
        Me.lblimpdaversare.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMaggio
        '
        Me.lblMaggio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaggio.Location = New System.Drawing.Point(128, 28)
        Me.lblMaggio.Name = "lblMaggio"
        Me.lblMaggio.Size = New System.Drawing.Size(70, 14)
        Me.lblMaggio.TabIndex = 143
        Me.lblMaggio.Text = "-"
        Me.lblMaggio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotIVA
        '
        Me.lblTotIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotIVA.Location = New System.Drawing.Point(128, 14)
        Me.lblTotIVA.Name = "lblTotIVA"
        Me.lblTotIVA.Size = New System.Drawing.Size(70, 14)
        Me.lblTotIVA.TabIndex = 142
        Me.lblTotIVA.Text = "-"
        Me.lblTotIVA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldesimpdaversare
        '
        Me.lbldesimpdaversare.AutoSize = True
        Me.lbldesimpdaversare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesimpdaversare.Location = New System.Drawing.Point(6, 41)
        Me.lbldesimpdaversare.Name = "lbldesimpdaversare"
        Me.lbldesimpdaversare.Size = New System.Drawing.Size(116, 13)
        Me.lbldesimpdaversare.TabIndex = 141
        Me.lbldesimpdaversare.Text = "Imposta da Versare"
        '
        'lnk_Magg
        '
        Me.lnk_Magg.AutoSize = True
        Me.lnk_Magg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_Magg.Location = New System.Drawing.Point(6, 25)
        Me.lnk_Magg.Name = "lnk_Magg"
        Me.lnk_Magg.Size = New System.Drawing.Size(102, 13)
        Me.lnk_Magg.TabIndex = 140
        Me.lnk_Magg.TabStop = True
        Me.lnk_Magg.Text = "Maggiorazione (0 %)"
        '
        'lblDesTotIVA
        '
        Me.lblDesTotIVA.AutoSize = True
        Me.lblDesTotIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesTotIVA.Location = New System.Drawing.Point(6, 12)
        Me.lblDesTotIVA.Name = "lblDesTotIVA"
        Me.lblDesTotIVA.Size = New System.Drawing.Size(79, 13)
        Me.lblDesTotIVA.TabIndex = 133
        Me.lblDesTotIVA.Text = "Iva a credito"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSaldoPrec)
        Me.GroupBox2.Controls.Add(Me.lblAcconto)
        Me.GroupBox2.Controls.Add(Me.lblproRata)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lnkSaldoPrecedente)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lnkAcconto)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lnkProrata)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblTotIVAcredito)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblTotIVAdebito)
        Me.GroupBox2.Location = New System.Drawing.Point(531, 467)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 111)
        Me.GroupBox2.TabIndex = 130
        Me.GroupBox2.TabStop = False
        '
        'lblSaldoPrec
        '
        Me.lblSaldoPrec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoPrec.Location = New System.Drawing.Point(226, 95)
        Me.lblSaldoPrec.Name = "lblSaldoPrec"
        Me.lblSaldoPrec.Size = New System.Drawing.Size(70, 14)
        Me.lblSaldoPrec.TabIndex = 144
        Me.lblSaldoPrec.Text = "-"
        Me.lblSaldoPrec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAcconto
        '
        Me.lblAcconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcconto.Location = New System.Drawing.Point(226, 81)
        Me.lblAcconto.Name = "lblAcconto"
        Me.lblAcconto.Size = New System.Drawing.Size(70, 14)
        Me.lblAcconto.TabIndex = 143
        Me.lblAcconto.Text = "-"
        Me.lblAcconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblproRata
        '
        Me.lblproRata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblproRata.Location = New System.Drawing.Point(226, 65)
        Me.lblproRata.Name = "lblproRata"
        Me.lblproRata.Size = New System.Drawing.Size(70, 14)
        Me.lblproRata.TabIndex = 142
        Me.lblproRata.Text = "-"
        Me.lblproRata.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 137
        Me.Label6.Text = "Tot. Iva acquisti"
        '
        'lnkSaldoPrecedente
        '
        Me.lnkSaldoPrecedente.AutoSize = True
        Me.lnkSaldoPrecedente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSaldoPrecedente.Location = New System.Drawing.Point(6, 95)
        Me.lnkSaldoPrecedente.Name = "lnkSaldoPrecedente"
        Me.lnkSaldoPrecedente.Size = New System.Drawing.Size(92, 13)
        Me.lnkSaldoPrecedente.TabIndex = 141
        Me.lnkSaldoPrecedente.TabStop = True
        Me.lnkSaldoPrecedente.Text = "Saldo Precedente"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 132
        Me.Label1.Text = "Liquidazione"
        '
        'lnkAcconto
        '
        Me.lnkAcconto.AutoSize = True
        Me.lnkAcconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAcconto.Location = New System.Drawing.Point(6, 80)
        Me.lnkAcconto.Name = "lnkAcconto"
        Me.lnkAcconto.Size = New System.Drawing.Size(47, 13)
        Me.lnkAcconto.TabIndex = 140
        Me.lnkAcconto.TabStop = True
        Me.lnkAcconto.Text = "Acconto"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(144, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "A debito"
        '
        'lnkProrata
        '
        Me.lnkProrata.AutoSize = True
        Me.lnkProrata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkProrata.Location = New System.Drawing.Point(6, 64)
        Me.lnkProrata.Name = "lnkProrata"
        Me.lnkProrata.Size = New System.Drawing.Size(67, 13)
        Me.lnkProrata.TabIndex = 139
        Me.lnkProrata.TabStop = True
        Me.lnkProrata.Text = "Pro rata (0%)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(242, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "A credito"
        '
        'lblTotIVAcredito
        '
        Me.lblTotIVAcredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotIVAcredito.Location = New System.Drawing.Point(226, 49)
        Me.lblTotIVAcredito.Name = "lblTotIVAcredito"
        Me.lblTotIVAcredito.Size = New System.Drawing.Size(70, 14)
        Me.lblTotIVAcredito.TabIndex = 138
        Me.lblTotIVAcredito.Text = "-"
        Me.lblTotIVAcredito.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 135
        Me.Label4.Text = "Tot. Iva vendite"
        '
        'lblTotIVAdebito
        '
        Me.lblTotIVAdebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotIVAdebito.Location = New System.Drawing.Point(128, 32)
        Me.lblTotIVAdebito.Name = "lblTotIVAdebito"
        Me.lblTotIVAdebito.Size = New System.Drawing.Size(70, 14)
        Me.lblTotIVAdebito.TabIndex = 136
        Me.lblTotIVAdebito.Text = "-"
        Me.lblTotIVAdebito.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 262)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Totale Documenti Attivi:"
        '
        'lblTotDocVendite
        '
        Me.lblTotDocVendite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotDocVendite.Location = New System.Drawing.Point(162, 262)
        Me.lblTotDocVendite.Name = "lblTotDocVendite"
        Me.lblTotDocVendite.Size = New System.Drawing.Size(60, 13)
        Me.lblTotDocVendite.TabIndex = 134
        Me.lblTotDocVendite.Text = "0"
        Me.lblTotDocVendite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotDocAcquisti
        '
        Me.lblTotDocAcquisti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotDocAcquisti.Location = New System.Drawing.Point(162, 470)
        Me.lblTotDocAcquisti.Name = "lblTotDocAcquisti"
        Me.lblTotDocAcquisti.Size = New System.Drawing.Size(60, 13)
        Me.lblTotDocAcquisti.TabIndex = 136
        Me.lblTotDocAcquisti.Text = "0"
        Me.lblTotDocAcquisti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(1, 470)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(155, 13)
        Me.Label10.TabIndex = 135
        Me.Label10.Text = "Totale Documenti Passivi:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StampaToolStripMenuItem, Me.ExportFattureToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(857, 24)
        Me.MenuStrip1.TabIndex = 137
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentiPerCommercialistaToolStripMenuItem, Me.ProspettoLiquidazioneToolStripMenuItem, Me.RegistroIVAAcquistiToolStripMenuItem})
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'DocumentiPerCommercialistaToolStripMenuItem
        '
        Me.DocumentiPerCommercialistaToolStripMenuItem.Name = "DocumentiPerCommercialistaToolStripMenuItem"
        Me.DocumentiPerCommercialistaToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.DocumentiPerCommercialistaToolStripMenuItem.Text = "Documenti per Commercialista"
        '
        'ProspettoLiquidazioneToolStripMenuItem
        '
        Me.ProspettoLiquidazioneToolStripMenuItem.Name = "ProspettoLiquidazioneToolStripMenuItem"
        Me.ProspettoLiquidazioneToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ProspettoLiquidazioneToolStripMenuItem.Text = "Prospetto Liquidazione"
        '
        'RegistroIVAAcquistiToolStripMenuItem
        '
        Me.RegistroIVAAcquistiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistroIvaAnaliticoToolStripMenuItem, Me.SinteticoToolStripMenuItem})
        Me.RegistroIVAAcquistiToolStripMenuItem.Name = "RegistroIVAAcquistiToolStripMenuItem"
        Me.RegistroIVAAcquistiToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.RegistroIVAAcquistiToolStripMenuItem.Text = "Registro IVA Acquisti"
        '
        'RegistroIvaAnaliticoToolStripMenuItem
        '
        Me.RegistroIvaAnaliticoToolStripMenuItem.Name = "RegistroIvaAnaliticoToolStripMenuItem"
        Me.RegistroIvaAnaliticoToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.RegistroIvaAnaliticoToolStripMenuItem.Text = "Analitico"
        '
        'SinteticoToolStripMenuItem
        '
        Me.SinteticoToolStripMenuItem.Name = "SinteticoToolStripMenuItem"
        Me.SinteticoToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.SinteticoToolStripMenuItem.Text = "Sintetico"
        '
        'ExportFattureToolStripMenuItem
        '
        Me.ExportFattureToolStripMenuItem.Name = "ExportFattureToolStripMenuItem"
        Me.ExportFattureToolStripMenuItem.Size = New System.Drawing.Size(92, 20)
        Me.ExportFattureToolStripMenuItem.Text = "Export Fatture"
        '
        'cboSegnoImporto
        '
        Me.cboSegnoImporto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegnoImporto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSegnoImporto.FormattingEnabled = True
        Me.cboSegnoImporto.Items.AddRange(New Object() {">", ">=", "=", "<", "<="})
        Me.cboSegnoImporto.Location = New System.Drawing.Point(375, 28)
        Me.cboSegnoImporto.Name = "cboSegnoImporto"
        Me.cboSegnoImporto.Size = New System.Drawing.Size(35, 21)
        Me.cboSegnoImporto.TabIndex = 140
        '
        'txt_Importo
        '
        Me.txt_Importo.Location = New System.Drawing.Point(416, 28)
        Me.txt_Importo.MaxLength = 50
        Me.txt_Importo.Name = "txt_Importo"
        Me.txt_Importo.Size = New System.Drawing.Size(112, 20)
        Me.txt_Importo.TabIndex = 138
        Me.txt_Importo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(320, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 139
        Me.Label5.Text = "Importo:"
        '
        'cboTipologia
        '
        Me.cboTipologia.BackColor = System.Drawing.Color.White
        Me.cboTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipologia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipologia.FormattingEnabled = True
        Me.cboTipologia.Items.AddRange(New Object() {"Privato", "Ditta Individuale", "Società"})
        Me.cboTipologia.Location = New System.Drawing.Point(71, 54)
        Me.cboTipologia.Name = "cboTipologia"
        Me.cboTipologia.Size = New System.Drawing.Size(169, 21)
        Me.cboTipologia.TabIndex = 141
        '
        'lblTipologia
        '
        Me.lblTipologia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipologia.Location = New System.Drawing.Point(15, 57)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.Size = New System.Drawing.Size(50, 13)
        Me.lblTipologia.TabIndex = 142
        Me.lblTipologia.Text = "Tipologia"
        '
        'txt_UltimoExport
        '
        Me.txt_UltimoExport.Location = New System.Drawing.Point(772, 28)
        Me.txt_UltimoExport.MaxLength = 20
        Me.txt_UltimoExport.Name = "txt_UltimoExport"
        Me.txt_UltimoExport.ReadOnly = True
        Me.txt_UltimoExport.Size = New System.Drawing.Size(77, 20)
        Me.txt_UltimoExport.TabIndex = 149
        Me.txt_UltimoExport.Tag = ""
        Me.txt_UltimoExport.Visible = False
        '
        'lbl_UltimoExport
        '
        Me.lbl_UltimoExport.AutoSize = True
        Me.lbl_UltimoExport.Location = New System.Drawing.Point(697, 31)
        Me.lbl_UltimoExport.Name = "lbl_UltimoExport"
        Me.lbl_UltimoExport.Size = New System.Drawing.Size(69, 13)
        Me.lbl_UltimoExport.TabIndex = 148
        Me.lbl_UltimoExport.Text = "Ultimo Export"
        Me.lbl_UltimoExport.Visible = False
        '
        'ckbRiesporta
        '
        Me.ckbRiesporta.AutoSize = True
        Me.ckbRiesporta.Location = New System.Drawing.Point(693, 57)
        Me.ckbRiesporta.Name = "ckbRiesporta"
        Me.ckbRiesporta.Size = New System.Drawing.Size(159, 17)
        Me.ckbRiesporta.TabIndex = 152
        Me.ckbRiesporta.Text = "Esporta fatture già esportate"
        Me.ckbRiesporta.UseVisualStyleBackColor = True
        '
        'pnlDate
        '
        Me.pnlDate.Controls.Add(Me.btnAggiornaListe)
        Me.pnlDate.Controls.Add(Me.Label9)
        Me.pnlDate.Controls.Add(Me.Label7)
        Me.pnlDate.Controls.Add(Me.dtpDataAl)
        Me.pnlDate.Controls.Add(Me.dtpDataDal)
        Me.pnlDate.Location = New System.Drawing.Point(344, 51)
        Me.pnlDate.Name = "pnlDate"
        Me.pnlDate.Size = New System.Drawing.Size(346, 26)
        Me.pnlDate.TabIndex = 151
        '
        'btnAggiornaListe
        '
        Me.btnAggiornaListe.Location = New System.Drawing.Point(291, 2)
        Me.btnAggiornaListe.Name = "btnAggiornaListe"
        Me.btnAggiornaListe.Size = New System.Drawing.Size(50, 22)
        Me.btnAggiornaListe.TabIndex = 142
        Me.btnAggiornaListe.Text = "Carica"
        Me.btnAggiornaListe.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 141
        Me.Label9.Text = "Dal:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(148, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "Al:"
        '
        'dtpDataAl
        '
        Me.dtpDataAl.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataAl.Location = New System.Drawing.Point(169, 3)
        Me.dtpDataAl.Name = "dtpDataAl"
        Me.dtpDataAl.Size = New System.Drawing.Size(113, 20)
        Me.dtpDataAl.TabIndex = 4
        Me.dtpDataAl.Value = New Date(2010, 10, 10, 0, 0, 0, 0)
        '
        'dtpDataDal
        '
        Me.dtpDataDal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataDal.Location = New System.Drawing.Point(28, 3)
        Me.dtpDataDal.Name = "dtpDataDal"
        Me.dtpDataDal.Size = New System.Drawing.Size(113, 20)
        Me.dtpDataDal.TabIndex = 3
        Me.dtpDataDal.Value = New Date(2010, 10, 10, 0, 0, 0, 0)
        '
        'ckbSelezionaDate
        '
        Me.ckbSelezionaDate.AutoSize = True
        Me.ckbSelezionaDate.Location = New System.Drawing.Point(246, 57)
        Me.ckbSelezionaDate.Name = "ckbSelezionaDate"
        Me.ckbSelezionaDate.Size = New System.Drawing.Size(98, 17)
        Me.ckbSelezionaDate.TabIndex = 150
        Me.ckbSelezionaDate.Text = "Seleziona Date"
        Me.ckbSelezionaDate.UseVisualStyleBackColor = True
        '
        'dgrAcquisti
        '
        Me.dgrAcquisti.AllowUserToAddRows = False
        Me.dgrAcquisti.AllowUserToDeleteRows = False
        Me.dgrAcquisti.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgrAcquisti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgrAcquisti.BackgroundColor = System.Drawing.Color.White
        Me.dgrAcquisti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrAcquisti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrAcquisti.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgrAcquisti.Location = New System.Drawing.Point(4, 284)
        Me.dgrAcquisti.MultiSelect = False
        Me.dgrAcquisti.Name = "dgrAcquisti"
        Me.dgrAcquisti.ReadOnly = True
        Me.dgrAcquisti.RowHeadersVisible = False
        Me.dgrAcquisti.RowTemplate.Height = 15
        Me.dgrAcquisti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrAcquisti.Size = New System.Drawing.Size(845, 180)
        Me.dgrAcquisti.StandardTab = True
        Me.dgrAcquisti.TabIndex = 94
        '
        'dgrVendite
        '
        Me.dgrVendite.AllowUserToAddRows = False
        Me.dgrVendite.AllowUserToDeleteRows = False
        Me.dgrVendite.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.dgrVendite.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgrVendite.BackgroundColor = System.Drawing.Color.White
        Me.dgrVendite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrVendite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrVendite.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgrVendite.Location = New System.Drawing.Point(4, 80)
        Me.dgrVendite.MultiSelect = False
        Me.dgrVendite.Name = "dgrVendite"
        Me.dgrVendite.ReadOnly = True
        Me.dgrVendite.RowHeadersVisible = False
        Me.dgrVendite.RowTemplate.Height = 15
        Me.dgrVendite.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrVendite.Size = New System.Drawing.Size(845, 180)
        Me.dgrVendite.StandardTab = True
        Me.dgrVendite.TabIndex = 93
        '
        'FrmProsLiqIVA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 645)
        Me.Controls.Add(Me.ckbRiesporta)
        Me.Controls.Add(Me.pnlDate)
        Me.Controls.Add(Me.ckbSelezionaDate)
        Me.Controls.Add(Me.txt_UltimoExport)
        Me.Controls.Add(Me.lbl_UltimoExport)
        Me.Controls.Add(Me.cboTipologia)
        Me.Controls.Add(Me.lblTipologia)
        Me.Controls.Add(Me.cboSegnoImporto)
        Me.Controls.Add(Me.txt_Importo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTotDocAcquisti)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblTotDocVendite)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkgroupbyNumerazione)
        Me.Controls.Add(Me.cboAnno)
        Me.Controls.Add(Me.cboPartizione)
        Me.Controls.Add(Me.dgrAcquisti)
        Me.Controls.Add(Me.dgrVendite)
        Me.Controls.Add(Me.lblDataFattura)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProsLiqIVA"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registri e Liquidazione IVA"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlDate.ResumeLayout(False)
        Me.pnlDate.PerformLayout()
        CType(Me.dgrAcquisti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgrVendite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
