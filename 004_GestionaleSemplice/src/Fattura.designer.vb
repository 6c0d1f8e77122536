Partial Class Fattura
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modified using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabExtras = New System.Windows.Forms.TabControl()
        Me.TabDettagli = New System.Windows.Forms.TabPage()
        Me.txt_testoLibero = New System.Windows.Forms.TextBox()
        Me.chk_testolibero = New System.Windows.Forms.CheckBox()
        Me.btnCercaProdotti = New System.Windows.Forms.Button()
        Me.CboIva = New System.Windows.Forms.ComboBox()
        Me.lbl_DocCliente = New System.Windows.Forms.Label()
        Me.CboDocCliente = New System.Windows.Forms.ComboBox()
        Me.txtLordo = New System.Windows.Forms.TextBox()
        Me.txt_Imponibile = New System.Windows.Forms.TextBox()
        Me.txtPrezzo = New System.Windows.Forms.TextBox()
        Me.txtSconto = New System.Windows.Forms.TextBox()
        Me.AddGruppi = New System.Windows.Forms.PictureBox()
        Me.txtQta = New System.Windows.Forms.TextBox()
        Me.lblDesGruppi = New System.Windows.Forms.Label()
        Me.CboProdotto = New System.Windows.Forms.ComboBox()
        Me.CboGruppi = New System.Windows.Forms.ComboBox()
        Me.dgrProdotti = New GridViewStandard()
        Me.cmdSaveProdotti = New System.Windows.Forms.Button()
        Me.tabPagamenti = New System.Windows.Forms.TabPage()
        Me.txtNotePagamento = New System.Windows.Forms.TextBox()
        Me.txtImportoPagamento = New System.Windows.Forms.TextBox()
        Me.dtScadenzaPagamento = New System.Windows.Forms.DateTimePicker()
        Me.chkSaldato = New System.Windows.Forms.CheckBox()
        Me.cboTipologiaPagamento = New System.Windows.Forms.ComboBox()
        Me.cmdSavePagamento = New System.Windows.Forms.Button()
        Me.dgrPagamenti = New GridViewStandard()
        Me.tabSpedizione = New System.Windows.Forms.TabPage()
        Me.picAddAspBeni = New System.Windows.Forms.PictureBox()
        Me.picAddIncaricato = New System.Windows.Forms.PictureBox()
        Me.picAddPorto = New System.Windows.Forms.PictureBox()
        Me.picAddCausale = New System.Windows.Forms.PictureBox()
        Me.picAddVettore = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAnnotazioni = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPesoNetto = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtSpedizione = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CboAspetto = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CboIncaricato = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboPorto = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCausaleTrasp = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPesoLordo = New System.Windows.Forms.TextBox()
        Me.txtColli = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbColli = New System.Windows.Forms.Label()
        Me.lblVettore = New System.Windows.Forms.Label()
        Me.cboVettore = New System.Windows.Forms.ComboBox()
        Me.tabNote = New System.Windows.Forms.TabPage()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.btnNotaCredito = New System.Windows.Forms.Button()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me.cboCliente = New System.Windows.Forms.ComboBox()
        Me.cboIndirizzoDestinazione = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtIndirizzoFatturazione = New System.Windows.Forms.TextBox()
        Me.txtNumeroFattura = New System.Windows.Forms.TextBox()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.lblDataFattura = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtIndirizzoDestinazione = New System.Windows.Forms.TextBox()
        Me.lblImponibile = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblTotaleFattura = New System.Windows.Forms.Label()
        Me.cboNumerazione = New System.Windows.Forms.ComboBox()
        Me.txtTotaleFattura = New System.Windows.Forms.TextBox()
        Me.txtTotaleImponibile = New System.Windows.Forms.TextBox()
        Me.txtTotaleIva = New System.Windows.Forms.TextBox()
        Me.cboIndirizzoFatturazione = New System.Windows.Forms.ComboBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.lbl_desmovmaga = New System.Windows.Forms.Label()
        Me.CboCausale = New System.Windows.Forms.ComboBox()
        Me.btnEmettiFattura = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboSpese = New System.Windows.Forms.ComboBox()
        Me.txt_importoSpese = New System.Windows.Forms.TextBox()
        Me.CboIvaSpese = New System.Windows.Forms.ComboBox()
        Me.lblSaldato = New System.Windows.Forms.Label()
        Me.lblDaSaldare = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboTipoDocTrasporto = New System.Windows.Forms.ComboBox()
        Me.pnl_tipodoctrasporto = New System.Windows.Forms.Panel()
        Me.pnl_ImportiSaldi = New System.Windows.Forms.Panel()
        Me.pnl_Spese = New System.Windows.Forms.Panel()
        Me.AddSpese = New System.Windows.Forms.PictureBox()
        Me.Chk_RegimeMinimi = New System.Windows.Forms.CheckBox()
        Me.txt_NCRifFattura = New System.Windows.Forms.TextBox()
        Me.Pnl_StatoOrdine = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CboStatoOrdine = New System.Windows.Forms.ComboBox()
        Me.txtContributiImporto = New System.Windows.Forms.TextBox()
        Me.ckbContributiAbilita = New System.Windows.Forms.CheckBox()
        Me.txtContributiDes = New System.Windows.Forms.TextBox()
        Me.txtContributiVal = New System.Windows.Forms.TextBox()
        Me.TxtTotaleDovuto = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnl_totaledovuto = New System.Windows.Forms.Panel()
        Me.chkRitenuta = New System.Windows.Forms.CheckBox()
        Me.pnl_ritenutadacconto = New System.Windows.Forms.Panel()
        Me.txtImponibileRitenuta = New System.Windows.Forms.TextBox()
        Me.txt_ritenuta = New System.Windows.Forms.TextBox()
        Me.Cbo_Ritenuta = New System.Windows.Forms.ComboBox()
        Me.cboListino = New System.Windows.Forms.ComboBox()
        Me.lbldeslistino = New System.Windows.Forms.Label()
        Me.picgestnumerazione = New System.Windows.Forms.PictureBox()
        Me.picCliente = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.CboIvaContributi = New System.Windows.Forms.ComboBox()
        Me.Txt_ContributiTotale = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboValuta = New System.Windows.Forms.ComboBox()
        Me.pnlValute = New System.Windows.Forms.Panel()
        Me.Pnl_Vetreria = New System.Windows.Forms.Panel()
        Me.Chk_BolloVirtuale = New System.Windows.Forms.CheckBox()
        Me.tabExtras.SuspendLayout()
        Me.TabDettagli.SuspendLayout()
        CType(Me.AddGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgrProdotti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPagamenti.SuspendLayout()
        CType(Me.dgrPagamenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSpedizione.SuspendLayout()
        CType(Me.picAddAspBeni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddIncaricato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddPorto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddCausale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddVettore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNote.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnl_tipodoctrasporto.SuspendLayout()
        Me.pnl_ImportiSaldi.SuspendLayout()
        Me.pnl_Spese.SuspendLayout()
        CType(Me.AddSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_StatoOrdine.SuspendLayout()
        Me.pnl_totaledovuto.SuspendLayout()
        Me.pnl_ritenutadacconto.SuspendLayout()
        CType(Me.picgestnumerazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlValute.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabExtras
        '
        Me.tabExtras.Controls.Add(Me.TabDettagli)
        Me.tabExtras.Controls.Add(Me.tabPagamenti)
        Me.tabExtras.Controls.Add(Me.tabSpedizione)
        Me.tabExtras.Controls.Add(Me.tabNote)
        Me.tabExtras.Location = New System.Drawing.Point(8, 173)
        Me.tabExtras.Name = "tabExtras"
        Me.tabExtras.SelectedIndex = 0
        Me.tabExtras.Size = New System.Drawing.Size(851, 280)
        Me.tabExtras.TabIndex = 4
        '
        'TabDettagli
        '
        Me.TabDettagli.Controls.Add(Me.txt_testoLibero)
        Me.TabDettagli.Controls.Add(Me.chk_testolibero)
        Me.TabDettagli.Controls.Add(Me.btnCercaProdotti)
        Me.TabDettagli.Controls.Add(Me.CboIva)
        Me.TabDettagli.Controls.Add(Me.lbl_DocCliente)
        Me.TabDettagli.Controls.Add(Me.CboDocCliente)
        Me.TabDettagli.Controls.Add(Me.txtLordo)
        Me.TabDettagli.Controls.Add(Me.txt_Imponibile)
        Me.TabDettagli.Controls.Add(Me.txtPrezzo)
        Me.TabDettagli.Controls.Add(Me.txtSconto)
        Me.TabDettagli.Controls.Add(Me.AddGruppi)
        Me.TabDettagli.Controls.Add(Me.txtQta)
        Me.TabDettagli.Controls.Add(Me.lblDesGruppi)
        Me.TabDettagli.Controls.Add(Me.CboProdotto)
        Me.TabDettagli.Controls.Add(Me.CboGruppi)
        Me.TabDettagli.Controls.Add(Me.dgrProdotti)
        Me.TabDettagli.Controls.Add(Me.cmdSaveProdotti)
        Me.TabDettagli.Location = New System.Drawing.Point(4, 22)
        Me.TabDettagli.Name = "TabDettagli"
        Me.TabDettagli.Size = New System.Drawing.Size(843, 254)
        Me.TabDettagli.TabIndex = 3
        Me.TabDettagli.Text = "Dettagli"
        Me.TabDettagli.UseVisualStyleBackColor = True
        '
        'txt_testoLibero
        '
        Me.txt_testoLibero.BackColor = System.Drawing.Color.White
        Me.txt_testoLibero.Location = New System.Drawing.Point(2, 48)
        Me.txt_testoLibero.MaxLength = 1000
        Me.txt_testoLibero.Multiline = True
        Me.txt_testoLibero.Name = "txt_testoLibero"
        Me.txt_testoLibero.Size = New System.Drawing.Size(273, 22)
        Me.txt_testoLibero.TabIndex = 0
        Me.txt_testoLibero.Visible = False
        '
        'chk_testolibero
        '
        Me.chk_testolibero.AutoSize = True
        Me.chk_testolibero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_testolibero.Location = New System.Drawing.Point(27, 27)
        Me.chk_testolibero.Name = "chk_testolibero"
        Me.chk_testolibero.Size = New System.Drawing.Size(107, 17)
        Me.chk_testolibero.TabIndex = 144
        Me.chk_testolibero.Text = "Testo Libero"
        Me.chk_testolibero.UseVisualStyleBackColor = True
        '
        'btnCercaProdotti
        '
        Me.btnCercaProdotti.BackColor = System.Drawing.Color.SteelBlue
        Me.btnCercaProdotti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCercaProdotti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaProdotti.ForeColor = System.Drawing.Color.White
        Me.btnCercaProdotti.Location = New System.Drawing.Point(1, 47)
        Me.btnCercaProdotti.Name = "btnCercaProdotti"
        Me.btnCercaProdotti.Size = New System.Drawing.Size(25, 22)
        Me.btnCercaProdotti.TabIndex = 143
        Me.btnCercaProdotti.Text = "..."
        Me.btnCercaProdotti.UseVisualStyleBackColor = False
        '
        'CboIva
        '
        Me.CboIva.BackColor = System.Drawing.Color.Yellow
        Me.CboIva.FormattingEnabled = True
        Me.CboIva.Location = New System.Drawing.Point(490, 48)
        Me.CboIva.Name = "CboIva"
        Me.CboIva.Size = New System.Drawing.Size(93, 21)
        Me.CboIva.TabIndex = 5
        '
        'lbl_DocCliente
        '
        Me.lbl_DocCliente.AutoSize = True
        Me.lbl_DocCliente.Location = New System.Drawing.Point(366, 9)
        Me.lbl_DocCliente.Name = "lbl_DocCliente"
        Me.lbl_DocCliente.Size = New System.Drawing.Size(96, 13)
        Me.lbl_DocCliente.TabIndex = 120
        Me.lbl_DocCliente.Text = "Documenti Cliente:"
        '
        'CboDocCliente
        '
        Me.CboDocCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDocCliente.FormattingEnabled = True
        Me.CboDocCliente.Location = New System.Drawing.Point(468, 5)
        Me.CboDocCliente.Name = "CboDocCliente"
        Me.CboDocCliente.Size = New System.Drawing.Size(268, 21)
        Me.CboDocCliente.TabIndex = 119
        '
        'txtLordo
        '
        Me.txtLordo.BackColor = System.Drawing.Color.Yellow
        Me.txtLordo.Location = New System.Drawing.Point(668, 49)
        Me.txtLordo.Name = "txtLordo"
        Me.txtLordo.Size = New System.Drawing.Size(73, 20)
        Me.txtLordo.TabIndex = 6
        Me.txtLordo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Imponibile
        '
        Me.txt_Imponibile.Location = New System.Drawing.Point(588, 49)
        Me.txt_Imponibile.Name = "txt_Imponibile"
        Me.txt_Imponibile.ReadOnly = True
        Me.txt_Imponibile.Size = New System.Drawing.Size(76, 20)
        Me.txt_Imponibile.TabIndex = 108
        Me.txt_Imponibile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrezzo
        '
        Me.txtPrezzo.BackColor = System.Drawing.Color.Yellow
        Me.txtPrezzo.Location = New System.Drawing.Point(331, 49)
        Me.txtPrezzo.Name = "txtPrezzo"
        Me.txtPrezzo.Size = New System.Drawing.Size(85, 20)
        Me.txtPrezzo.TabIndex = 2
        Me.txtPrezzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSconto
        '
        Me.txtSconto.Location = New System.Drawing.Point(419, 49)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(66, 20)
        Me.txtSconto.TabIndex = 3
        Me.txtSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AddGruppi
        '
        Me.AddGruppi.AccessibleDescription = ""
        Me.AddGruppi.BackColor = System.Drawing.Color.Transparent
        Me.AddGruppi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.AddGruppi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddGruppi.Image = My.Resources.Resources.piu
        Me.AddGruppi.Location = New System.Drawing.Point(277, 5)
        Me.AddGruppi.Name = "AddGruppi"
        Me.AddGruppi.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.AddGruppi.Size = New System.Drawing.Size(24, 24)
        Me.AddGruppi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AddGruppi.TabIndex = 118
        Me.AddGruppi.TabStop = False
        '
        'txtQta
        '
        Me.txtQta.BackColor = System.Drawing.Color.Yellow
        Me.txtQta.Location = New System.Drawing.Point(277, 49)
        Me.txtQta.Name = "txtQta"
        Me.txtQta.Size = New System.Drawing.Size(50, 20)
        Me.txtQta.TabIndex = 1
        Me.txtQta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDesGruppi
        '
        Me.lblDesGruppi.AutoSize = True
        Me.lblDesGruppi.Location = New System.Drawing.Point(5, 9)
        Me.lblDesGruppi.Name = "lblDesGruppi"
        Me.lblDesGruppi.Size = New System.Drawing.Size(38, 13)
        Me.lblDesGruppi.TabIndex = 117
        Me.lblDesGruppi.Text = "Gruppi"
        '
        'CboProdotto
        '
        Me.CboProdotto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboProdotto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboProdotto.BackColor = System.Drawing.Color.Yellow
        Me.CboProdotto.DisplayMember = "nome"
        Me.CboProdotto.FormattingEnabled = True
        Me.CboProdotto.Location = New System.Drawing.Point(27, 48)
        Me.CboProdotto.Name = "CboProdotto"
        Me.CboProdotto.Size = New System.Drawing.Size(247, 21)
        Me.CboProdotto.TabIndex = 0
        Me.CboProdotto.ValueMember = "idProdotto"
        '
        'CboGruppi
        '
        Me.CboGruppi.BackColor = System.Drawing.Color.White
        Me.CboGruppi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGruppi.FormattingEnabled = True
        Me.CboGruppi.Location = New System.Drawing.Point(48, 5)
        Me.CboGruppi.Name = "CboGruppi"
        Me.CboGruppi.Size = New System.Drawing.Size(226, 21)
        Me.CboGruppi.TabIndex = 116
        '
        'dgrProdotti
        '
        Me.dgrProdotti.AllowUserToAddRows = False
        Me.dgrProdotti.AllowUserToDeleteRows = False
        Me.dgrProdotti.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgrProdotti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgrProdotti.BackgroundColor = System.Drawing.Color.White
        Me.dgrProdotti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrProdotti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrProdotti.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgrProdotti.Location = New System.Drawing.Point(2, 78)
        Me.dgrProdotti.MultiSelect = False
        Me.dgrProdotti.Name = "dgrProdotti"
        Me.dgrProdotti.ReadOnly = True
        Me.dgrProdotti.RowHeadersVisible = False
        Me.dgrProdotti.RowTemplate.Height = 15
        Me.dgrProdotti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrProdotti.Size = New System.Drawing.Size(830, 173)
        Me.dgrProdotti.StandardTab = True
        Me.dgrProdotti.TabIndex = 8
        '
        'cmdSaveProdotti
        '
        Me.cmdSaveProdotti.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveProdotti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveProdotti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveProdotti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveProdotti.ForeColor = System.Drawing.Color.White
        Me.cmdSaveProdotti.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveProdotti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveProdotti.Location = New System.Drawing.Point(745, 46)
        Me.cmdSaveProdotti.Name = "cmdSaveProdotti"
        Me.cmdSaveProdotti.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveProdotti.Size = New System.Drawing.Size(91, 25)
        Me.cmdSaveProdotti.TabIndex = 7
        Me.cmdSaveProdotti.Text = "Aggiungi"
        Me.cmdSaveProdotti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveProdotti.UseVisualStyleBackColor = False
        '
        'tabPagamenti
        '
        Me.tabPagamenti.Controls.Add(Me.txtNotePagamento)
        Me.tabPagamenti.Controls.Add(Me.txtImportoPagamento)
        Me.tabPagamenti.Controls.Add(Me.dtScadenzaPagamento)
        Me.tabPagamenti.Controls.Add(Me.chkSaldato)
        Me.tabPagamenti.Controls.Add(Me.cboTipologiaPagamento)
        Me.tabPagamenti.Controls.Add(Me.cmdSavePagamento)
        Me.tabPagamenti.Controls.Add(Me.dgrPagamenti)
        Me.tabPagamenti.Location = New System.Drawing.Point(4, 22)
        Me.tabPagamenti.Name = "tabPagamenti"
        Me.tabPagamenti.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPagamenti.Size = New System.Drawing.Size(843, 254)
        Me.tabPagamenti.TabIndex = 0
        Me.tabPagamenti.Text = "Pagamenti"
        Me.tabPagamenti.UseVisualStyleBackColor = True
        '
        'txtNotePagamento
        '
        Me.txtNotePagamento.Location = New System.Drawing.Point(481, 31)
        Me.txtNotePagamento.MaxLength = 1000
        Me.txtNotePagamento.Multiline = True
        Me.txtNotePagamento.Name = "txtNotePagamento"
        Me.txtNotePagamento.Size = New System.Drawing.Size(165, 26)
        Me.txtNotePagamento.TabIndex = 12
        '
        'txtImportoPagamento
        '
        Me.txtImportoPagamento.BackColor = System.Drawing.Color.Yellow
        Me.txtImportoPagamento.Location = New System.Drawing.Point(153, 36)
        Me.txtImportoPagamento.Name = "txtImportoPagamento"
        Me.txtImportoPagamento.Size = New System.Drawing.Size(85, 20)
        Me.txtImportoPagamento.TabIndex = 10
        Me.txtImportoPagamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtScadenzaPagamento
        '
        Me.dtScadenzaPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtScadenzaPagamento.Location = New System.Drawing.Point(6, 36)
        Me.dtScadenzaPagamento.Name = "dtScadenzaPagamento"
        Me.dtScadenzaPagamento.Size = New System.Drawing.Size(141, 20)
        Me.dtScadenzaPagamento.TabIndex = 9
        '
        'chkSaldato
        '
        Me.chkSaldato.AutoSize = True
        Me.chkSaldato.Location = New System.Drawing.Point(652, 38)
        Me.chkSaldato.Name = "chkSaldato"
        Me.chkSaldato.Size = New System.Drawing.Size(62, 17)
        Me.chkSaldato.TabIndex = 3
        Me.chkSaldato.Text = "Saldato"
        Me.chkSaldato.UseVisualStyleBackColor = True
        '
        'cboTipologiaPagamento
        '
        Me.cboTipologiaPagamento.BackColor = System.Drawing.Color.Yellow
        Me.cboTipologiaPagamento.DisplayMember = "idTipoPagamento"
        Me.cboTipologiaPagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipologiaPagamento.FormattingEnabled = True
        Me.cboTipologiaPagamento.Location = New System.Drawing.Point(244, 36)
        Me.cboTipologiaPagamento.Name = "cboTipologiaPagamento"
        Me.cboTipologiaPagamento.Size = New System.Drawing.Size(231, 21)
        Me.cboTipologiaPagamento.TabIndex = 0
        Me.cboTipologiaPagamento.ValueMember = "idTipoPagamento"
        '
        'cmdSavePagamento
        '
        Me.cmdSavePagamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSavePagamento.Image = My.Resources.Resources.AddBlue
        Me.cmdSavePagamento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSavePagamento.Location = New System.Drawing.Point(719, 31)
        Me.cmdSavePagamento.Name = "cmdSavePagamento"
        Me.cmdSavePagamento.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSavePagamento.Size = New System.Drawing.Size(114, 25)
        Me.cmdSavePagamento.TabIndex = 11
        Me.cmdSavePagamento.Text = "Aggiungi"
        Me.cmdSavePagamento.UseVisualStyleBackColor = True
        '
        'dgrPagamenti
        '
        Me.dgrPagamenti.AllowUserToAddRows = False
        Me.dgrPagamenti.AllowUserToDeleteRows = False
        Me.dgrPagamenti.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.dgrPagamenti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgrPagamenti.BackgroundColor = System.Drawing.Color.White
        Me.dgrPagamenti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrPagamenti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrPagamenti.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgrPagamenti.Location = New System.Drawing.Point(6, 64)
        Me.dgrPagamenti.MultiSelect = False
        Me.dgrPagamenti.Name = "dgrPagamenti"
        Me.dgrPagamenti.ReadOnly = True
        Me.dgrPagamenti.RowHeadersVisible = False
        Me.dgrPagamenti.RowTemplate.Height = 15
        Me.dgrPagamenti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrPagamenti.Size = New System.Drawing.Size(823, 184)
        Me.dgrPagamenti.StandardTab = True
        Me.dgrPagamenti.TabIndex = 8
        '
        'tabSpedizione
        '
        Me.tabSpedizione.Controls.Add(Me.picAddAspBeni)
        Me.tabSpedizione.Controls.Add(Me.picAddIncaricato)
        Me.tabSpedizione.Controls.Add(Me.picAddPorto)
        Me.tabSpedizione.Controls.Add(Me.picAddCausale)
        Me.tabSpedizione.Controls.Add(Me.picAddVettore)
        Me.tabSpedizione.Controls.Add(Me.Label14)
        Me.tabSpedizione.Controls.Add(Me.txtAnnotazioni)
        Me.tabSpedizione.Controls.Add(Me.Label13)
        Me.tabSpedizione.Controls.Add(Me.Label12)
        Me.tabSpedizione.Controls.Add(Me.txtPesoNetto)
        Me.tabSpedizione.Controls.Add(Me.Label11)
        Me.tabSpedizione.Controls.Add(Me.dtSpedizione)
        Me.tabSpedizione.Controls.Add(Me.Label10)
        Me.tabSpedizione.Controls.Add(Me.CboAspetto)
        Me.tabSpedizione.Controls.Add(Me.Label9)
        Me.tabSpedizione.Controls.Add(Me.CboIncaricato)
        Me.tabSpedizione.Controls.Add(Me.Label8)
        Me.tabSpedizione.Controls.Add(Me.CboPorto)
        Me.tabSpedizione.Controls.Add(Me.Label7)
        Me.tabSpedizione.Controls.Add(Me.cboCausaleTrasp)
        Me.tabSpedizione.Controls.Add(Me.Label4)
        Me.tabSpedizione.Controls.Add(Me.txtPesoLordo)
        Me.tabSpedizione.Controls.Add(Me.txtColli)
        Me.tabSpedizione.Controls.Add(Me.Label3)
        Me.tabSpedizione.Controls.Add(Me.lbColli)
        Me.tabSpedizione.Controls.Add(Me.lblVettore)
        Me.tabSpedizione.Controls.Add(Me.cboVettore)
        Me.tabSpedizione.Location = New System.Drawing.Point(4, 22)
        Me.tabSpedizione.Name = "tabSpedizione"
        Me.tabSpedizione.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSpedizione.Size = New System.Drawing.Size(843, 254)
        Me.tabSpedizione.TabIndex = 2
        Me.tabSpedizione.Text = "Spedizione"
        Me.tabSpedizione.UseVisualStyleBackColor = True
        '
        'picAddAspBeni
        '
        Me.picAddAspBeni.AccessibleDescription = ""
        Me.picAddAspBeni.BackColor = System.Drawing.Color.Transparent
        Me.picAddAspBeni.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddAspBeni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddAspBeni.Image = My.Resources.Resources.nuovo
        Me.picAddAspBeni.Location = New System.Drawing.Point(475, 155)
        Me.picAddAspBeni.Name = "picAddAspBeni"
        Me.picAddAspBeni.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddAspBeni.Size = New System.Drawing.Size(24, 24)
        Me.picAddAspBeni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddAspBeni.TabIndex = 120
        Me.picAddAspBeni.TabStop = False
        '
        'picAddIncaricato
        '
        Me.picAddIncaricato.AccessibleDescription = ""
        Me.picAddIncaricato.BackColor = System.Drawing.Color.Transparent
        Me.picAddIncaricato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddIncaricato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddIncaricato.Image = My.Resources.Resources.nuovo
        Me.picAddIncaricato.Location = New System.Drawing.Point(475, 130)
        Me.picAddIncaricato.Name = "picAddIncaricato"
        Me.picAddIncaricato.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddIncaricato.Size = New System.Drawing.Size(24, 24)
        Me.picAddIncaricato.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddIncaricato.TabIndex = 119
        Me.picAddIncaricato.TabStop = False
        '
        'picAddPorto
        '
        Me.picAddPorto.AccessibleDescription = ""
        Me.picAddPorto.BackColor = System.Drawing.Color.Transparent
        Me.picAddPorto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddPorto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddPorto.Image = My.Resources.Resources.nuovo
        Me.picAddPorto.Location = New System.Drawing.Point(475, 103)
        Me.picAddPorto.Name = "picAddPorto"
        Me.picAddPorto.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddPorto.Size = New System.Drawing.Size(24, 24)
        Me.picAddPorto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddPorto.TabIndex = 118
        Me.picAddPorto.TabStop = False
        '
        'picAddCausale
        '
        Me.picAddCausale.AccessibleDescription = ""
        Me.picAddCausale.BackColor = System.Drawing.Color.Transparent
        Me.picAddCausale.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddCausale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddCausale.Image = My.Resources.Resources.nuovo
        Me.picAddCausale.Location = New System.Drawing.Point(475, 74)
        Me.picAddCausale.Name = "picAddCausale"
        Me.picAddCausale.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddCausale.Size = New System.Drawing.Size(24, 24)
        Me.picAddCausale.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddCausale.TabIndex = 117
        Me.picAddCausale.TabStop = False
        '
        'picAddVettore
        '
        Me.picAddVettore.AccessibleDescription = ""
        Me.picAddVettore.BackColor = System.Drawing.Color.Transparent
        Me.picAddVettore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddVettore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddVettore.Image = My.Resources.Resources.nuovo
        Me.picAddVettore.Location = New System.Drawing.Point(475, 49)
        Me.picAddVettore.Name = "picAddVettore"
        Me.picAddVettore.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddVettore.Size = New System.Drawing.Size(24, 24)
        Me.picAddVettore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddVettore.TabIndex = 116
        Me.picAddVettore.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(46, 207)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Annotazioni"
        '
        'txtAnnotazioni
        '
        Me.txtAnnotazioni.Location = New System.Drawing.Point(129, 184)
        Me.txtAnnotazioni.MaxLength = 500
        Me.txtAnnotazioni.Multiline = True
        Me.txtAnnotazioni.Name = "txtAnnotazioni"
        Me.txtAnnotazioni.Size = New System.Drawing.Size(427, 36)
        Me.txtAnnotazioni.TabIndex = 23
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(577, 105)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Peso Netto"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(703, 105)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Kg"
        '
        'txtPesoNetto
        '
        Me.txtPesoNetto.Location = New System.Drawing.Point(643, 98)
        Me.txtPesoNetto.Name = "txtPesoNetto"
        Me.txtPesoNetto.Size = New System.Drawing.Size(54, 20)
        Me.txtPesoNetto.TabIndex = 20
        Me.txtPesoNetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Data e ora spedizione"
        '
        'dtSpedizione
        '
        Me.dtSpedizione.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtSpedizione.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtSpedizione.Location = New System.Drawing.Point(129, 12)
        Me.dtSpedizione.Name = "dtSpedizione"
        Me.dtSpedizione.Size = New System.Drawing.Size(174, 20)
        Me.dtSpedizione.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(39, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Aspetto dei beni"
        '
        'CboAspetto
        '
        Me.CboAspetto.BackColor = System.Drawing.Color.Yellow
        Me.CboAspetto.DisplayMember = "idVettore"
        Me.CboAspetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAspetto.ForeColor = System.Drawing.Color.Black
        Me.CboAspetto.FormattingEnabled = True
        Me.CboAspetto.Location = New System.Drawing.Point(129, 157)
        Me.CboAspetto.Name = "CboAspetto"
        Me.CboAspetto.Size = New System.Drawing.Size(340, 21)
        Me.CboAspetto.TabIndex = 16
        Me.CboAspetto.ValueMember = "idVettore"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Incaricato"
        '
        'CboIncaricato
        '
        Me.CboIncaricato.BackColor = System.Drawing.Color.Yellow
        Me.CboIncaricato.DisplayMember = "idVettore"
        Me.CboIncaricato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboIncaricato.ForeColor = System.Drawing.Color.Black
        Me.CboIncaricato.FormattingEnabled = True
        Me.CboIncaricato.Location = New System.Drawing.Point(129, 130)
        Me.CboIncaricato.Name = "CboIncaricato"
        Me.CboIncaricato.Size = New System.Drawing.Size(340, 21)
        Me.CboIncaricato.TabIndex = 14
        Me.CboIncaricato.ValueMember = "idVettore"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(46, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Porto"
        '
        'CboPorto
        '
        Me.CboPorto.BackColor = System.Drawing.Color.Yellow
        Me.CboPorto.DisplayMember = "idVettore"
        Me.CboPorto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPorto.ForeColor = System.Drawing.Color.Black
        Me.CboPorto.FormattingEnabled = True
        Me.CboPorto.Location = New System.Drawing.Point(129, 103)
        Me.CboPorto.Name = "CboPorto"
        Me.CboPorto.Size = New System.Drawing.Size(340, 21)
        Me.CboPorto.TabIndex = 12
        Me.CboPorto.ValueMember = "idVettore"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(46, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Causale"
        '
        'cboCausaleTrasp
        '
        Me.cboCausaleTrasp.BackColor = System.Drawing.Color.Yellow
        Me.cboCausaleTrasp.DisplayMember = "idVettore"
        Me.cboCausaleTrasp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCausaleTrasp.ForeColor = System.Drawing.Color.Black
        Me.cboCausaleTrasp.FormattingEnabled = True
        Me.cboCausaleTrasp.Location = New System.Drawing.Point(129, 76)
        Me.cboCausaleTrasp.Name = "cboCausaleTrasp"
        Me.cboCausaleTrasp.Size = New System.Drawing.Size(340, 21)
        Me.cboCausaleTrasp.TabIndex = 10
        Me.cboCausaleTrasp.ValueMember = "idVettore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(703, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Kg"
        '
        'txtPesoLordo
        '
        Me.txtPesoLordo.Location = New System.Drawing.Point(643, 72)
        Me.txtPesoLordo.Name = "txtPesoLordo"
        Me.txtPesoLordo.Size = New System.Drawing.Size(54, 20)
        Me.txtPesoLordo.TabIndex = 7
        Me.txtPesoLordo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtColli
        '
        Me.txtColli.BackColor = System.Drawing.Color.White
        Me.txtColli.Location = New System.Drawing.Point(643, 49)
        Me.txtColli.Name = "txtColli"
        Me.txtColli.Size = New System.Drawing.Size(52, 20)
        Me.txtColli.TabIndex = 6
        Me.txtColli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(577, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Peso Lordo"
        '
        'lbColli
        '
        Me.lbColli.AutoSize = True
        Me.lbColli.Location = New System.Drawing.Point(611, 52)
        Me.lbColli.Name = "lbColli"
        Me.lbColli.Size = New System.Drawing.Size(26, 13)
        Me.lbColli.TabIndex = 2
        Me.lbColli.Text = "Colli"
        '
        'lblVettore
        '
        Me.lblVettore.AutoSize = True
        Me.lblVettore.Location = New System.Drawing.Point(46, 52)
        Me.lblVettore.Name = "lblVettore"
        Me.lblVettore.Size = New System.Drawing.Size(41, 13)
        Me.lblVettore.TabIndex = 1
        Me.lblVettore.Text = "Vettore"
        '
        'cboVettore
        '
        Me.cboVettore.BackColor = System.Drawing.Color.Yellow
        Me.cboVettore.DisplayMember = "idVettore"
        Me.cboVettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVettore.ForeColor = System.Drawing.Color.Black
        Me.cboVettore.FormattingEnabled = True
        Me.cboVettore.Location = New System.Drawing.Point(129, 49)
        Me.cboVettore.Name = "cboVettore"
        Me.cboVettore.Size = New System.Drawing.Size(340, 21)
        Me.cboVettore.TabIndex = 0
        Me.cboVettore.ValueMember = "idVettore"
        '
        'tabNote
        '
        Me.tabNote.Controls.Add(Me.txtNote)
        Me.tabNote.Location = New System.Drawing.Point(4, 22)
        Me.tabNote.Name = "tabNote"
        Me.tabNote.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNote.Size = New System.Drawing.Size(843, 254)
        Me.tabNote.TabIndex = 1
        Me.tabNote.Text = "Note"
        Me.tabNote.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(16, 18)
        Me.txtNote.MaxLength = 1000
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(813, 224)
        Me.txtNote.TabIndex = 0
        '
        'btnNotaCredito
        '
        Me.btnNotaCredito.BackColor = System.Drawing.Color.SteelBlue
        Me.btnNotaCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotaCredito.ForeColor = System.Drawing.Color.White
        Me.btnNotaCredito.Location = New System.Drawing.Point(410, 650)
        Me.btnNotaCredito.Name = "btnNotaCredito"
        Me.btnNotaCredito.Size = New System.Drawing.Size(151, 31)
        Me.btnNotaCredito.TabIndex = 30
        Me.btnNotaCredito.Text = "Emetti Nota  di Credito"
        Me.btnNotaCredito.UseVisualStyleBackColor = False
        Me.btnNotaCredito.Visible = False
        '
        'dtpData
        '
        Me.dtpData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData.Location = New System.Drawing.Point(483, 11)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(113, 20)
        Me.dtpData.TabIndex = 2
        '
        'cboCliente
        '
        Me.cboCliente.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCliente.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCliente.BackColor = System.Drawing.Color.Yellow
        Me.cboCliente.FormattingEnabled = True
        Me.cboCliente.Location = New System.Drawing.Point(32, 10)
        Me.cboCliente.Name = "cboCliente"
        Me.cboCliente.Size = New System.Drawing.Size(266, 21)
        Me.cboCliente.TabIndex = 4
        '
        'cboIndirizzoDestinazione
        '
        Me.cboIndirizzoDestinazione.DisplayMember = "idIndirizzoCliente"
        Me.cboIndirizzoDestinazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndirizzoDestinazione.FormattingEnabled = True
        Me.cboIndirizzoDestinazione.Location = New System.Drawing.Point(382, 72)
        Me.cboIndirizzoDestinazione.Name = "cboIndirizzoDestinazione"
        Me.cboIndirizzoDestinazione.Size = New System.Drawing.Size(213, 21)
        Me.cboIndirizzoDestinazione.TabIndex = 5
        Me.cboIndirizzoDestinazione.ValueMember = "idIndirizzoCliente"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtIndirizzoFatturazione)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 90)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fatturazione"
        '
        'txtIndirizzoFatturazione
        '
        Me.txtIndirizzoFatturazione.BackColor = System.Drawing.SystemColors.Control
        Me.txtIndirizzoFatturazione.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIndirizzoFatturazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzoFatturazione.Location = New System.Drawing.Point(6, 21)
        Me.txtIndirizzoFatturazione.Multiline = True
        Me.txtIndirizzoFatturazione.Name = "txtIndirizzoFatturazione"
        Me.txtIndirizzoFatturazione.ReadOnly = True
        Me.txtIndirizzoFatturazione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtIndirizzoFatturazione.Size = New System.Drawing.Size(279, 63)
        Me.txtIndirizzoFatturazione.TabIndex = 0
        '
        'txtNumeroFattura
        '
        Me.txtNumeroFattura.BackColor = System.Drawing.Color.Yellow
        Me.txtNumeroFattura.Location = New System.Drawing.Point(655, 12)
        Me.txtNumeroFattura.MaxLength = 5
        Me.txtNumeroFattura.Name = "txtNumeroFattura"
        Me.txtNumeroFattura.Size = New System.Drawing.Size(71, 20)
        Me.txtNumeroFattura.TabIndex = 7
        Me.txtNumeroFattura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero.Location = New System.Drawing.Point(601, 16)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(50, 13)
        Me.lblNumero.TabIndex = 8
        Me.lblNumero.Text = "Numero"
        '
        'lblDataFattura
        '
        Me.lblDataFattura.AutoSize = True
        Me.lblDataFattura.Location = New System.Drawing.Point(450, 18)
        Me.lblDataFattura.Name = "lblDataFattura"
        Me.lblDataFattura.Size = New System.Drawing.Size(30, 13)
        Me.lblDataFattura.TabIndex = 9
        Me.lblDataFattura.Text = "Data"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtIndirizzoDestinazione)
        Me.GroupBox2.Location = New System.Drawing.Point(306, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(294, 90)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Destinazione"
        '
        'txtIndirizzoDestinazione
        '
        Me.txtIndirizzoDestinazione.BackColor = System.Drawing.SystemColors.Control
        Me.txtIndirizzoDestinazione.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIndirizzoDestinazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzoDestinazione.Location = New System.Drawing.Point(6, 21)
        Me.txtIndirizzoDestinazione.Multiline = True
        Me.txtIndirizzoDestinazione.Name = "txtIndirizzoDestinazione"
        Me.txtIndirizzoDestinazione.ReadOnly = True
        Me.txtIndirizzoDestinazione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtIndirizzoDestinazione.Size = New System.Drawing.Size(282, 62)
        Me.txtIndirizzoDestinazione.TabIndex = 1
        '
        'lblImponibile
        '
        Me.lblImponibile.AutoSize = True
        Me.lblImponibile.Location = New System.Drawing.Point(683, 519)
        Me.lblImponibile.Name = "lblImponibile"
        Me.lblImponibile.Size = New System.Drawing.Size(54, 13)
        Me.lblImponibile.TabIndex = 16
        Me.lblImponibile.Text = "Imponibile"
        '
        'lblIva
        '
        Me.lblIva.AutoSize = True
        Me.lblIva.Location = New System.Drawing.Point(713, 541)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(24, 13)
        Me.lblIva.TabIndex = 17
        Me.lblIva.Text = "IVA"
        '
        'lblTotaleFattura
        '
        Me.lblTotaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotaleFattura.Location = New System.Drawing.Point(515, 605)
        Me.lblTotaleFattura.Name = "lblTotaleFattura"
        Me.lblTotaleFattura.Size = New System.Drawing.Size(209, 19)
        Me.lblTotaleFattura.TabIndex = 18
        Me.lblTotaleFattura.Text = "Totale Fattura"
        Me.lblTotaleFattura.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboNumerazione
        '
        Me.cboNumerazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumerazione.FormattingEnabled = True
        Me.cboNumerazione.Location = New System.Drawing.Point(731, 11)
        Me.cboNumerazione.Name = "cboNumerazione"
        Me.cboNumerazione.Size = New System.Drawing.Size(84, 21)
        Me.cboNumerazione.TabIndex = 20
        '
        'txtTotaleFattura
        '
        Me.txtTotaleFattura.BackColor = System.Drawing.Color.Silver
        Me.txtTotaleFattura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotaleFattura.Location = New System.Drawing.Point(745, 604)
        Me.txtTotaleFattura.Name = "txtTotaleFattura"
        Me.txtTotaleFattura.ReadOnly = True
        Me.txtTotaleFattura.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleFattura.TabIndex = 21
        Me.txtTotaleFattura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotaleImponibile
        '
        Me.txtTotaleImponibile.BackColor = System.Drawing.Color.Silver
        Me.txtTotaleImponibile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotaleImponibile.Location = New System.Drawing.Point(745, 514)
        Me.txtTotaleImponibile.Name = "txtTotaleImponibile"
        Me.txtTotaleImponibile.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleImponibile.TabIndex = 22
        Me.txtTotaleImponibile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotaleIva
        '
        Me.txtTotaleIva.BackColor = System.Drawing.Color.Silver
        Me.txtTotaleIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotaleIva.Location = New System.Drawing.Point(745, 537)
        Me.txtTotaleIva.Name = "txtTotaleIva"
        Me.txtTotaleIva.ReadOnly = True
        Me.txtTotaleIva.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleIva.TabIndex = 24
        Me.txtTotaleIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboIndirizzoFatturazione
        '
        Me.cboIndirizzoFatturazione.DisplayMember = "idIndirizzoCliente"
        Me.cboIndirizzoFatturazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndirizzoFatturazione.FormattingEnabled = True
        Me.cboIndirizzoFatturazione.Location = New System.Drawing.Point(84, 73)
        Me.cboIndirizzoFatturazione.Name = "cboIndirizzoFatturazione"
        Me.cboIndirizzoFatturazione.Size = New System.Drawing.Size(208, 21)
        Me.cboIndirizzoFatturazione.TabIndex = 28
        Me.cboIndirizzoFatturazione.ValueMember = "idIndirizzoCliente"
        '
        'btnChiudi
        '
        Me.btnChiudi.BackColor = System.Drawing.Color.SteelBlue
        Me.btnChiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.White
        Me.btnChiudi.Location = New System.Drawing.Point(687, 649)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(85, 31)
        Me.btnChiudi.TabIndex = 30
        Me.btnChiudi.Text = "Chiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'lbl_desmovmaga
        '
        Me.lbl_desmovmaga.AutoSize = True
        Me.lbl_desmovmaga.Location = New System.Drawing.Point(4, 585)
        Me.lbl_desmovmaga.Name = "lbl_desmovmaga"
        Me.lbl_desmovmaga.Size = New System.Drawing.Size(170, 13)
        Me.lbl_desmovmaga.TabIndex = 113
        Me.lbl_desmovmaga.Text = "Causale movimento di magazzino *"
        Me.lbl_desmovmaga.Visible = False
        '
        'CboCausale
        '
        Me.CboCausale.BackColor = System.Drawing.Color.Yellow
        Me.CboCausale.DisplayMember = "idProduttore"
        Me.CboCausale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCausale.FormattingEnabled = True
        Me.CboCausale.Location = New System.Drawing.Point(178, 582)
        Me.CboCausale.Name = "CboCausale"
        Me.CboCausale.Size = New System.Drawing.Size(226, 21)
        Me.CboCausale.TabIndex = 112
        Me.CboCausale.ValueMember = "idProduttore"
        Me.CboCausale.Visible = False
        '
        'btnEmettiFattura
        '
        Me.btnEmettiFattura.BackColor = System.Drawing.Color.SteelBlue
        Me.btnEmettiFattura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmettiFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmettiFattura.ForeColor = System.Drawing.Color.White
        Me.btnEmettiFattura.Location = New System.Drawing.Point(484, 650)
        Me.btnEmettiFattura.Name = "btnEmettiFattura"
        Me.btnEmettiFattura.Size = New System.Drawing.Size(103, 31)
        Me.btnEmettiFattura.TabIndex = 114
        Me.btnEmettiFattura.Text = "Emetti"
        Me.btnEmettiFattura.UseVisualStyleBackColor = False
        Me.btnEmettiFattura.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(50, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Spese"
        '
        'CboSpese
        '
        Me.CboSpese.BackColor = System.Drawing.Color.White
        Me.CboSpese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSpese.FormattingEnabled = True
        Me.CboSpese.Location = New System.Drawing.Point(93, 4)
        Me.CboSpese.Name = "CboSpese"
        Me.CboSpese.Size = New System.Drawing.Size(226, 21)
        Me.CboSpese.TabIndex = 119
        '
        'txt_importoSpese
        '
        Me.txt_importoSpese.Location = New System.Drawing.Point(463, 4)
        Me.txt_importoSpese.Name = "txt_importoSpese"
        Me.txt_importoSpese.Size = New System.Drawing.Size(110, 20)
        Me.txt_importoSpese.TabIndex = 123
        Me.txt_importoSpese.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CboIvaSpese
        '
        Me.CboIvaSpese.BackColor = System.Drawing.Color.White
        Me.CboIvaSpese.DisplayMember = "idProduttore"
        Me.CboIvaSpese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboIvaSpese.FormattingEnabled = True
        Me.CboIvaSpese.Location = New System.Drawing.Point(359, 5)
        Me.CboIvaSpese.Name = "CboIvaSpese"
        Me.CboIvaSpese.Size = New System.Drawing.Size(91, 21)
        Me.CboIvaSpese.TabIndex = 124
        Me.CboIvaSpese.ValueMember = "idProduttore"
        '
        'lblSaldato
        '
        Me.lblSaldato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldato.Location = New System.Drawing.Point(160, 25)
        Me.lblSaldato.Name = "lblSaldato"
        Me.lblSaldato.Size = New System.Drawing.Size(99, 13)
        Me.lblSaldato.TabIndex = 128
        Me.lblSaldato.Text = "0,00"
        Me.lblSaldato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDaSaldare
        '
        Me.lblDaSaldare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaSaldare.Location = New System.Drawing.Point(158, 5)
        Me.lblDaSaldare.Name = "lblDaSaldare"
        Me.lblDaSaldare.Size = New System.Drawing.Size(99, 13)
        Me.lblDaSaldare.TabIndex = 127
        Me.lblDaSaldare.Text = "0,00"
        Me.lblDaSaldare.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(67, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Importo saldato"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(54, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "Importo da saldare"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(154, 13)
        Me.Label15.TabIndex = 130
        Me.Label15.Text = "Instestazione Doc. di Trasporto"
        '
        'cboTipoDocTrasporto
        '
        Me.cboTipoDocTrasporto.BackColor = System.Drawing.Color.Yellow
        Me.cboTipoDocTrasporto.DisplayMember = "idVettore"
        Me.cboTipoDocTrasporto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDocTrasporto.ForeColor = System.Drawing.Color.Black
        Me.cboTipoDocTrasporto.FormattingEnabled = True
        Me.cboTipoDocTrasporto.Location = New System.Drawing.Point(160, 4)
        Me.cboTipoDocTrasporto.Name = "cboTipoDocTrasporto"
        Me.cboTipoDocTrasporto.Size = New System.Drawing.Size(226, 21)
        Me.cboTipoDocTrasporto.TabIndex = 129
        Me.cboTipoDocTrasporto.ValueMember = "idVettore"
        '
        'pnl_tipodoctrasporto
        '
        Me.pnl_tipodoctrasporto.Controls.Add(Me.Label15)
        Me.pnl_tipodoctrasporto.Controls.Add(Me.cboTipoDocTrasporto)
        Me.pnl_tipodoctrasporto.Location = New System.Drawing.Point(0, 629)
        Me.pnl_tipodoctrasporto.Name = "pnl_tipodoctrasporto"
        Me.pnl_tipodoctrasporto.Size = New System.Drawing.Size(404, 27)
        Me.pnl_tipodoctrasporto.TabIndex = 131
        Me.pnl_tipodoctrasporto.Visible = False
        '
        'pnl_ImportiSaldi
        '
        Me.pnl_ImportiSaldi.Controls.Add(Me.Label6)
        Me.pnl_ImportiSaldi.Controls.Add(Me.lblSaldato)
        Me.pnl_ImportiSaldi.Controls.Add(Me.Label5)
        Me.pnl_ImportiSaldi.Controls.Add(Me.lblDaSaldare)
        Me.pnl_ImportiSaldi.Location = New System.Drawing.Point(10, 458)
        Me.pnl_ImportiSaldi.Name = "pnl_ImportiSaldi"
        Me.pnl_ImportiSaldi.Size = New System.Drawing.Size(267, 41)
        Me.pnl_ImportiSaldi.TabIndex = 132
        '
        'pnl_Spese
        '
        Me.pnl_Spese.Controls.Add(Me.CboSpese)
        Me.pnl_Spese.Controls.Add(Me.Label2)
        Me.pnl_Spese.Controls.Add(Me.AddSpese)
        Me.pnl_Spese.Controls.Add(Me.CboIvaSpese)
        Me.pnl_Spese.Controls.Add(Me.txt_importoSpese)
        Me.pnl_Spese.Location = New System.Drawing.Point(281, 457)
        Me.pnl_Spese.Name = "pnl_Spese"
        Me.pnl_Spese.Size = New System.Drawing.Size(578, 27)
        Me.pnl_Spese.TabIndex = 5
        '
        'AddSpese
        '
        Me.AddSpese.AccessibleDescription = ""
        Me.AddSpese.BackColor = System.Drawing.Color.Transparent
        Me.AddSpese.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.AddSpese.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddSpese.Image = My.Resources.Resources.piu
        Me.AddSpese.Location = New System.Drawing.Point(321, 4)
        Me.AddSpese.Name = "AddSpese"
        Me.AddSpese.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.AddSpese.Size = New System.Drawing.Size(24, 24)
        Me.AddSpese.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AddSpese.TabIndex = 121
        Me.AddSpese.TabStop = False
        '
        'Chk_RegimeMinimi
        '
        Me.Chk_RegimeMinimi.AutoSize = True
        Me.Chk_RegimeMinimi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_RegimeMinimi.ForeColor = System.Drawing.Color.Black
        Me.Chk_RegimeMinimi.Location = New System.Drawing.Point(606, 73)
        Me.Chk_RegimeMinimi.Name = "Chk_RegimeMinimi"
        Me.Chk_RegimeMinimi.Size = New System.Drawing.Size(204, 19)
        Me.Chk_RegimeMinimi.TabIndex = 133
        Me.Chk_RegimeMinimi.Tag = ""
        Me.Chk_RegimeMinimi.Text = "Regime contribuenti minimi"
        Me.Chk_RegimeMinimi.UseVisualStyleBackColor = True
        Me.Chk_RegimeMinimi.Visible = False
        '
        'txt_NCRifFattura
        '
        Me.txt_NCRifFattura.BackColor = System.Drawing.SystemColors.Control
        Me.txt_NCRifFattura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_NCRifFattura.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NCRifFattura.Location = New System.Drawing.Point(606, 95)
        Me.txt_NCRifFattura.Multiline = True
        Me.txt_NCRifFattura.Name = "txt_NCRifFattura"
        Me.txt_NCRifFattura.ReadOnly = True
        Me.txt_NCRifFattura.Size = New System.Drawing.Size(196, 41)
        Me.txt_NCRifFattura.TabIndex = 134
        Me.txt_NCRifFattura.Visible = False
        '
        'Pnl_StatoOrdine
        '
        Me.Pnl_StatoOrdine.Controls.Add(Me.Label1)
        Me.Pnl_StatoOrdine.Controls.Add(Me.CboStatoOrdine)
        Me.Pnl_StatoOrdine.Location = New System.Drawing.Point(2, 629)
        Me.Pnl_StatoOrdine.Name = "Pnl_StatoOrdine"
        Me.Pnl_StatoOrdine.Size = New System.Drawing.Size(320, 27)
        Me.Pnl_StatoOrdine.TabIndex = 135
        Me.Pnl_StatoOrdine.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "Stato Ordine"
        '
        'CboStatoOrdine
        '
        Me.CboStatoOrdine.BackColor = System.Drawing.Color.Yellow
        Me.CboStatoOrdine.DisplayMember = "idVettore"
        Me.CboStatoOrdine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboStatoOrdine.ForeColor = System.Drawing.Color.Black
        Me.CboStatoOrdine.FormattingEnabled = True
        Me.CboStatoOrdine.Location = New System.Drawing.Point(77, 3)
        Me.CboStatoOrdine.Name = "CboStatoOrdine"
        Me.CboStatoOrdine.Size = New System.Drawing.Size(226, 21)
        Me.CboStatoOrdine.TabIndex = 129
        Me.CboStatoOrdine.ValueMember = "idVettore"
        '
        'txtContributiImporto
        '
        Me.txtContributiImporto.BackColor = System.Drawing.Color.Silver
        Me.txtContributiImporto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContributiImporto.Location = New System.Drawing.Point(632, 560)
        Me.txtContributiImporto.Name = "txtContributiImporto"
        Me.txtContributiImporto.ReadOnly = True
        Me.txtContributiImporto.Size = New System.Drawing.Size(110, 20)
        Me.txtContributiImporto.TabIndex = 140
        Me.txtContributiImporto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ckbContributiAbilita
        '
        Me.ckbContributiAbilita.AutoSize = True
        Me.ckbContributiAbilita.Location = New System.Drawing.Point(241, 563)
        Me.ckbContributiAbilita.Name = "ckbContributiAbilita"
        Me.ckbContributiAbilita.Size = New System.Drawing.Size(70, 17)
        Me.ckbContributiAbilita.TabIndex = 141
        Me.ckbContributiAbilita.Text = "Contributi"
        Me.ckbContributiAbilita.UseVisualStyleBackColor = True
        '
        'txtContributiDes
        '
        Me.txtContributiDes.BackColor = System.Drawing.Color.Silver
        Me.txtContributiDes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContributiDes.Location = New System.Drawing.Point(318, 561)
        Me.txtContributiDes.MaxLength = 100
        Me.txtContributiDes.Name = "txtContributiDes"
        Me.txtContributiDes.ReadOnly = True
        Me.txtContributiDes.Size = New System.Drawing.Size(160, 20)
        Me.txtContributiDes.TabIndex = 142
        Me.txtContributiDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtContributiVal
        '
        Me.txtContributiVal.BackColor = System.Drawing.Color.Silver
        Me.txtContributiVal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContributiVal.Location = New System.Drawing.Point(481, 561)
        Me.txtContributiVal.MaxLength = 10
        Me.txtContributiVal.Name = "txtContributiVal"
        Me.txtContributiVal.ReadOnly = True
        Me.txtContributiVal.Size = New System.Drawing.Size(72, 20)
        Me.txtContributiVal.TabIndex = 143
        Me.txtContributiVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotaleDovuto
        '
        Me.TxtTotaleDovuto.BackColor = System.Drawing.Color.Silver
        Me.TxtTotaleDovuto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTotaleDovuto.Location = New System.Drawing.Point(141, 2)
        Me.TxtTotaleDovuto.Name = "TxtTotaleDovuto"
        Me.TxtTotaleDovuto.ReadOnly = True
        Me.TxtTotaleDovuto.Size = New System.Drawing.Size(110, 20)
        Me.TxtTotaleDovuto.TabIndex = 145
        Me.TxtTotaleDovuto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(4, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 19)
        Me.Label20.TabIndex = 144
        Me.Label20.Text = "Totale Dovuto"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_totaledovuto
        '
        Me.pnl_totaledovuto.Controls.Add(Me.Label20)
        Me.pnl_totaledovuto.Controls.Add(Me.TxtTotaleDovuto)
        Me.pnl_totaledovuto.Location = New System.Drawing.Point(604, 625)
        Me.pnl_totaledovuto.Name = "pnl_totaledovuto"
        Me.pnl_totaledovuto.Size = New System.Drawing.Size(253, 24)
        Me.pnl_totaledovuto.TabIndex = 146
        Me.pnl_totaledovuto.Visible = False
        '
        'chkRitenuta
        '
        Me.chkRitenuta.AutoSize = True
        Me.chkRitenuta.Location = New System.Drawing.Point(2, 3)
        Me.chkRitenuta.Name = "chkRitenuta"
        Me.chkRitenuta.Size = New System.Drawing.Size(130, 17)
        Me.chkRitenuta.TabIndex = 147
        Me.chkRitenuta.Text = "Ritenuta d'acconto su"
        Me.chkRitenuta.UseVisualStyleBackColor = True
        '
        'pnl_ritenutadacconto
        '
        Me.pnl_ritenutadacconto.Controls.Add(Me.txtImponibileRitenuta)
        Me.pnl_ritenutadacconto.Controls.Add(Me.txt_ritenuta)
        Me.pnl_ritenutadacconto.Controls.Add(Me.Cbo_Ritenuta)
        Me.pnl_ritenutadacconto.Controls.Add(Me.chkRitenuta)
        Me.pnl_ritenutadacconto.Location = New System.Drawing.Point(426, 582)
        Me.pnl_ritenutadacconto.Name = "pnl_ritenutadacconto"
        Me.pnl_ritenutadacconto.Size = New System.Drawing.Size(434, 21)
        Me.pnl_ritenutadacconto.TabIndex = 148
        Me.pnl_ritenutadacconto.Visible = False
        '
        'txtImponibileRitenuta
        '
        Me.txtImponibileRitenuta.BackColor = System.Drawing.Color.Silver
        Me.txtImponibileRitenuta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImponibileRitenuta.Location = New System.Drawing.Point(129, 0)
        Me.txtImponibileRitenuta.Name = "txtImponibileRitenuta"
        Me.txtImponibileRitenuta.ReadOnly = True
        Me.txtImponibileRitenuta.Size = New System.Drawing.Size(110, 20)
        Me.txtImponibileRitenuta.TabIndex = 150
        Me.txtImponibileRitenuta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_ritenuta
        '
        Me.txt_ritenuta.BackColor = System.Drawing.Color.Silver
        Me.txt_ritenuta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_ritenuta.Location = New System.Drawing.Point(319, 0)
        Me.txt_ritenuta.Name = "txt_ritenuta"
        Me.txt_ritenuta.ReadOnly = True
        Me.txt_ritenuta.Size = New System.Drawing.Size(110, 20)
        Me.txt_ritenuta.TabIndex = 149
        Me.txt_ritenuta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cbo_Ritenuta
        '
        Me.Cbo_Ritenuta.BackColor = System.Drawing.Color.Yellow
        Me.Cbo_Ritenuta.DisplayMember = "idProduttore"
        Me.Cbo_Ritenuta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Ritenuta.FormattingEnabled = True
        Me.Cbo_Ritenuta.Location = New System.Drawing.Point(241, 0)
        Me.Cbo_Ritenuta.Name = "Cbo_Ritenuta"
        Me.Cbo_Ritenuta.Size = New System.Drawing.Size(74, 21)
        Me.Cbo_Ritenuta.TabIndex = 148
        Me.Cbo_Ritenuta.ValueMember = "idProduttore"
        '
        'cboListino
        '
        Me.cboListino.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboListino.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboListino.BackColor = System.Drawing.Color.White
        Me.cboListino.FormattingEnabled = True
        Me.cboListino.Location = New System.Drawing.Point(335, 9)
        Me.cboListino.Name = "cboListino"
        Me.cboListino.Size = New System.Drawing.Size(116, 21)
        Me.cboListino.TabIndex = 149
        '
        'lbldeslistino
        '
        Me.lbldeslistino.AutoSize = True
        Me.lbldeslistino.Location = New System.Drawing.Point(298, 18)
        Me.lbldeslistino.Name = "lbldeslistino"
        Me.lbldeslistino.Size = New System.Drawing.Size(37, 13)
        Me.lbldeslistino.TabIndex = 150
        Me.lbldeslistino.Text = "Listino"
        '
        'picgestnumerazione
        '
        Me.picgestnumerazione.AccessibleDescription = ""
        Me.picgestnumerazione.BackColor = System.Drawing.Color.Transparent
        Me.picgestnumerazione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picgestnumerazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picgestnumerazione.Image = My.Resources.Resources.piu
        Me.picgestnumerazione.Location = New System.Drawing.Point(817, 9)
        Me.picgestnumerazione.Name = "picgestnumerazione"
        Me.picgestnumerazione.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picgestnumerazione.Size = New System.Drawing.Size(24, 24)
        Me.picgestnumerazione.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picgestnumerazione.TabIndex = 115
        Me.picgestnumerazione.TabStop = False
        '
        'picCliente
        '
        Me.picCliente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCliente.Image = My.Resources.Resources.mnuCLIENTI
        Me.picCliente.Location = New System.Drawing.Point(10, 10)
        Me.picCliente.Name = "picCliente"
        Me.picCliente.Size = New System.Drawing.Size(22, 20)
        Me.picCliente.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCliente.TabIndex = 25
        Me.picCliente.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Image = My.Resources.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(774, 649)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(85, 31)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.Color.White
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(599, 649)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(85, 31)
        Me.cmdPrint.TabIndex = 13
        Me.cmdPrint.Text = "Stampa"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'CboIvaContributi
        '
        Me.CboIvaContributi.BackColor = System.Drawing.Color.White
        Me.CboIvaContributi.DisplayMember = "idProduttore"
        Me.CboIvaContributi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboIvaContributi.FormattingEnabled = True
        Me.CboIvaContributi.Location = New System.Drawing.Point(555, 560)
        Me.CboIvaContributi.Name = "CboIvaContributi"
        Me.CboIvaContributi.Size = New System.Drawing.Size(74, 21)
        Me.CboIvaContributi.TabIndex = 152
        Me.CboIvaContributi.ValueMember = "idProduttore"
        '
        'Txt_ContributiTotale
        '
        Me.Txt_ContributiTotale.BackColor = System.Drawing.Color.Silver
        Me.Txt_ContributiTotale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_ContributiTotale.Location = New System.Drawing.Point(746, 560)
        Me.Txt_ContributiTotale.Name = "Txt_ContributiTotale"
        Me.Txt_ContributiTotale.ReadOnly = True
        Me.Txt_ContributiTotale.Size = New System.Drawing.Size(109, 20)
        Me.Txt_ContributiTotale.TabIndex = 153
        Me.Txt_ContributiTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(30, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 13)
        Me.Label23.TabIndex = 155
        Me.Label23.Text = "Valuta"
        '
        'cboValuta
        '
        Me.cboValuta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboValuta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboValuta.BackColor = System.Drawing.Color.Yellow
        Me.cboValuta.FormattingEnabled = True
        Me.cboValuta.Location = New System.Drawing.Point(67, 2)
        Me.cboValuta.Name = "cboValuta"
        Me.cboValuta.Size = New System.Drawing.Size(116, 21)
        Me.cboValuta.TabIndex = 154
        '
        'pnlValute
        '
        Me.pnlValute.Controls.Add(Me.cboValuta)
        Me.pnlValute.Controls.Add(Me.Label23)
        Me.pnlValute.Location = New System.Drawing.Point(267, 35)
        Me.pnlValute.Name = "pnlValute"
        Me.pnlValute.Size = New System.Drawing.Size(186, 25)
        Me.pnlValute.TabIndex = 156
        '
        'Pnl_Vetreria
        '
        Me.Pnl_Vetreria.Location = New System.Drawing.Point(2, 603)
        Me.Pnl_Vetreria.Name = "Pnl_Vetreria"
        Me.Pnl_Vetreria.Size = New System.Drawing.Size(445, 25)
        Me.Pnl_Vetreria.TabIndex = 157
        Me.Pnl_Vetreria.Visible = False
        '
        'Chk_BolloVirtuale
        '
        Me.Chk_BolloVirtuale.AutoSize = True
        Me.Chk_BolloVirtuale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_BolloVirtuale.ForeColor = System.Drawing.Color.Black
        Me.Chk_BolloVirtuale.Location = New System.Drawing.Point(744, 490)
        Me.Chk_BolloVirtuale.Name = "Chk_BolloVirtuale"
        Me.Chk_BolloVirtuale.Size = New System.Drawing.Size(112, 19)
        Me.Chk_BolloVirtuale.TabIndex = 158
        Me.Chk_BolloVirtuale.Tag = ""
        Me.Chk_BolloVirtuale.Text = "Bollo Virtuale"
        Me.Chk_BolloVirtuale.UseVisualStyleBackColor = True
        Me.Chk_BolloVirtuale.Visible = False
        '
        'Fattura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(861, 682)
        Me.Controls.Add(Me.Chk_BolloVirtuale)
        Me.Controls.Add(Me.Pnl_Vetreria)
        Me.Controls.Add(Me.pnlValute)
        Me.Controls.Add(Me.Txt_ContributiTotale)
        Me.Controls.Add(Me.CboIvaContributi)
        Me.Controls.Add(Me.lbldeslistino)
        Me.Controls.Add(Me.cboListino)
        Me.Controls.Add(Me.pnl_ritenutadacconto)
        Me.Controls.Add(Me.pnl_totaledovuto)
        Me.Controls.Add(Me.txtContributiVal)
        Me.Controls.Add(Me.txtContributiDes)
        Me.Controls.Add(Me.ckbContributiAbilita)
        Me.Controls.Add(Me.txtContributiImporto)
        Me.Controls.Add(Me.cboIndirizzoDestinazione)
        Me.Controls.Add(Me.Pnl_StatoOrdine)
        Me.Controls.Add(Me.txt_NCRifFattura)
        Me.Controls.Add(Me.Chk_RegimeMinimi)
        Me.Controls.Add(Me.pnl_Spese)
        Me.Controls.Add(Me.pnl_ImportiSaldi)
        Me.Controls.Add(Me.pnl_tipodoctrasporto)
        Me.Controls.Add(Me.picgestnumerazione)
        Me.Controls.Add(Me.btnEmettiFattura)
        Me.Controls.Add(Me.lbl_desmovmaga)
        Me.Controls.Add(Me.CboCausale)
        Me.Controls.Add(Me.btnNotaCredito)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.cboIndirizzoFatturazione)
        Me.Controls.Add(Me.picCliente)
        Me.Controls.Add(Me.txtTotaleIva)
        Me.Controls.Add(Me.txtTotaleImponibile)
        Me.Controls.Add(Me.txtTotaleFattura)
        Me.Controls.Add(Me.cboNumerazione)
        Me.Controls.Add(Me.lblTotaleFattura)
        Me.Controls.Add(Me.lblIva)
        Me.Controls.Add(Me.lblImponibile)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblDataFattura)
        Me.Controls.Add(Me.lblNumero)
        Me.Controls.Add(Me.txtNumeroFattura)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboCliente)
        Me.Controls.Add(Me.dtpData)
        Me.Controls.Add(Me.tabExtras)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fattura"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea nuova fattura"
        Me.tabExtras.ResumeLayout(False)
        Me.TabDettagli.ResumeLayout(False)
        Me.TabDettagli.PerformLayout()
        CType(Me.AddGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgrProdotti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPagamenti.ResumeLayout(False)
        Me.tabPagamenti.PerformLayout()
        CType(Me.dgrPagamenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSpedizione.ResumeLayout(False)
        Me.tabSpedizione.PerformLayout()
        CType(Me.picAddAspBeni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddIncaricato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddPorto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddCausale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddVettore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNote.ResumeLayout(False)
        Me.tabNote.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnl_tipodoctrasporto.ResumeLayout(False)
        Me.pnl_tipodoctrasporto.PerformLayout()
        Me.pnl_ImportiSaldi.ResumeLayout(False)
        Me.pnl_ImportiSaldi.PerformLayout()
        Me.pnl_Spese.ResumeLayout(False)
        Me.pnl_Spese.PerformLayout()
        CType(Me.AddSpese, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_StatoOrdine.ResumeLayout(False)
        Me.Pnl_StatoOrdine.PerformLayout()
        Me.pnl_totaledovuto.ResumeLayout(False)
        Me.pnl_totaledovuto.PerformLayout()
        Me.pnl_ritenutadacconto.ResumeLayout(False)
        Me.pnl_ritenutadacconto.PerformLayout()
        CType(Me.picgestnumerazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCliente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlValute.ResumeLayout(False)
        Me.pnlValute.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
