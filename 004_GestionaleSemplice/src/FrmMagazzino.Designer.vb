<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMagazzino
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnl_paging = New System.Windows.Forms.Panel()
        Me.lbl_totpage = New System.Windows.Forms.Label()
        Me.lbl_npage = New System.Windows.Forms.Label()
        Me.lbl_pagDi = New System.Windows.Forms.Label()
        Me.Btn_PagePrev = New System.Windows.Forms.Button()
        Me.Btn_PageNext = New System.Windows.Forms.Button()
        Me.pnl_pulsanti = New System.Windows.Forms.Panel()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdNuovo = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.grmpDettagli = New System.Windows.Forms.GroupBox()
        Me.pnlDettagli = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabMagazzino = New System.Windows.Forms.TabPage()
        Me.flowProdotto = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CboProdotto = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlTitoloGenere = New System.Windows.Forms.Panel()
        Me.rdScarico = New System.Windows.Forms.RadioButton()
        Me.rdCarico = New System.Windows.Forms.RadioButton()
        Me.lblDenominazione = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboTipologia = New System.Windows.Forms.ComboBox()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlTipologiaMovimento = New System.Windows.Forms.Panel()
        Me.lblPrezzo = New System.Windows.Forms.Label()
        Me.txtPrezzoMagazzino = New System.Windows.Forms.TextBox()
        Me.txtQtaMagazzino = New System.Windows.Forms.TextBox()
        Me.lblQtaMagazzino = New System.Windows.Forms.Label()
        Me.dtpDataMovimento = New System.Windows.Forms.DateTimePicker()
        Me.lblDataMagazzino = New System.Windows.Forms.Label()
        Me.lblCausale = New System.Windows.Forms.Label()
        Me.txtCausaleMagazzino = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rdnessuno = New System.Windows.Forms.RadioButton()
        Me.rdFornitore = New System.Windows.Forms.RadioButton()
        Me.rdCliente = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlFornitoreMagazzino = New System.Windows.Forms.Panel()
        Me.cboProvenienzaCliente = New System.Windows.Forms.ComboBox()
        Me.cboProvenienzaFornitore = New System.Windows.Forms.ComboBox()
        Me.pnlDocumentoMagazzino = New System.Windows.Forms.Label()
        Me.lblProvenienza = New System.Windows.Forms.Label()
        Me.TabGiacenze = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmdGiacenze = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dateGiacenze = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PnlLista = New System.Windows.Forms.Panel()
        Me.cbo_Cercatipo = New System.Windows.Forms.ComboBox()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.dgLista = New GestionaleSemplice.GridViewStandard()
        Me.pnl_paging.SuspendLayout()
        Me.pnl_pulsanti.SuspendLayout()
        Me.grmpDettagli.SuspendLayout()
        Me.pnlDettagli.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabMagazzino.SuspendLayout()
        Me.flowProdotto.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTitoloGenere.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlTipologiaMovimento.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlFornitoreMagazzino.SuspendLayout()
        Me.TabGiacenze.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.PnlLista.SuspendLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl_paging
        '
        Me.pnl_paging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_paging.Controls.Add(Me.lbl_totpage)
        Me.pnl_paging.Controls.Add(Me.lbl_npage)
        Me.pnl_paging.Controls.Add(Me.lbl_pagDi)
        Me.pnl_paging.Controls.Add(Me.Btn_PagePrev)
        Me.pnl_paging.Controls.Add(Me.Btn_PageNext)
        Me.pnl_paging.Location = New System.Drawing.Point(557, 638)
        Me.pnl_paging.Name = "pnl_paging"
        Me.pnl_paging.Size = New System.Drawing.Size(718, 40)
        Me.pnl_paging.TabIndex = 77
        '
        'lbl_totpage
        '
        Me.lbl_totpage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_totpage.Location = New System.Drawing.Point(344, 19)
        Me.lbl_totpage.Name = "lbl_totpage"
        Me.lbl_totpage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_totpage.TabIndex = 16
        Me.lbl_totpage.Text = "0"
        Me.lbl_totpage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_npage
        '
        Me.lbl_npage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_npage.Location = New System.Drawing.Point(290, 19)
        Me.lbl_npage.Name = "lbl_npage"
        Me.lbl_npage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_npage.TabIndex = 15
        Me.lbl_npage.Text = "1"
        Me.lbl_npage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_pagDi
        '
        Me.lbl_pagDi.AutoSize = True
        Me.lbl_pagDi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pagDi.Location = New System.Drawing.Point(323, 20)
        Me.lbl_pagDi.Name = "lbl_pagDi"
        Me.lbl_pagDi.Size = New System.Drawing.Size(17, 13)
        Me.lbl_pagDi.TabIndex = 14
        Me.lbl_pagDi.Text = "di"
        '
        'Btn_PagePrev
        '
        Me.Btn_PagePrev.BackColor = System.Drawing.Color.SteelBlue
        Me.Btn_PagePrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PagePrev.ForeColor = System.Drawing.Color.White
        Me.Btn_PagePrev.Location = New System.Drawing.Point(246, 13)
        Me.Btn_PagePrev.Name = "Btn_PagePrev"
        Me.Btn_PagePrev.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PagePrev.TabIndex = 12
        Me.Btn_PagePrev.Text = "<"
        Me.Btn_PagePrev.UseVisualStyleBackColor = False
        '
        'Btn_PageNext
        '
        Me.Btn_PageNext.BackColor = System.Drawing.Color.SteelBlue
        Me.Btn_PageNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PageNext.ForeColor = System.Drawing.Color.White
        Me.Btn_PageNext.Location = New System.Drawing.Point(386, 13)
        Me.Btn_PageNext.Name = "Btn_PageNext"
        Me.Btn_PageNext.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PageNext.TabIndex = 13
        Me.Btn_PageNext.Text = ">"
        Me.Btn_PageNext.UseVisualStyleBackColor = False
        '
        'pnl_pulsanti
        '
        Me.pnl_pulsanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl_pulsanti.Controls.Add(Me.cmdDelete)
        Me.pnl_pulsanti.Controls.Add(Me.cmdNuovo)
        Me.pnl_pulsanti.Controls.Add(Me.cmdSave)
        Me.pnl_pulsanti.Location = New System.Drawing.Point(5, 642)
        Me.pnl_pulsanti.Name = "pnl_pulsanti"
        Me.pnl_pulsanti.Size = New System.Drawing.Size(546, 38)
        Me.pnl_pulsanti.TabIndex = 2
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.Color.White
        Me.cmdDelete.Image = My.Resources.Resources.cancella
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(253, 9)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdDelete.Size = New System.Drawing.Size(144, 25)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "Elimina"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdNuovo
        '
        Me.cmdNuovo.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdNuovo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdNuovo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuovo.ForeColor = System.Drawing.Color.White
        Me.cmdNuovo.Image = My.Resources.Resources.AddBlue
        Me.cmdNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNuovo.Location = New System.Drawing.Point(13, 11)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdNuovo.Size = New System.Drawing.Size(124, 24)
        Me.cmdNuovo.TabIndex = 90
        Me.cmdNuovo.Text = "Nuovo"
        Me.cmdNuovo.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Image = My.Resources.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(399, 9)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(144, 25)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'grmpDettagli
        '
        Me.grmpDettagli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grmpDettagli.Controls.Add(Me.pnlDettagli)
        Me.grmpDettagli.Controls.Add(Me.PnlLista)
        Me.grmpDettagli.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grmpDettagli.Location = New System.Drawing.Point(5, 15)
        Me.grmpDettagli.Name = "grmpDettagli"
        Me.grmpDettagli.Size = New System.Drawing.Size(1270, 635)
        Me.grmpDettagli.TabIndex = 0
        Me.grmpDettagli.TabStop = False
        Me.grmpDettagli.Text = "Gestione Magazzino"
        '
        'pnlDettagli
        '
        Me.pnlDettagli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlDettagli.Controls.Add(Me.TabControl)
        Me.pnlDettagli.Location = New System.Drawing.Point(6, 19)
        Me.pnlDettagli.Name = "pnlDettagli"
        Me.pnlDettagli.Size = New System.Drawing.Size(540, 609)
        Me.pnlDettagli.TabIndex = 3
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.TabMagazzino)
        Me.TabControl.Controls.Add(Me.TabGiacenze)
        Me.TabControl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(2, 6)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(534, 594)
        Me.TabControl.TabIndex = 0
        '
        'TabMagazzino
        '
        Me.TabMagazzino.AutoScroll = True
        Me.TabMagazzino.Controls.Add(Me.flowProdotto)
        Me.TabMagazzino.Location = New System.Drawing.Point(4, 22)
        Me.TabMagazzino.Name = "TabMagazzino"
        Me.TabMagazzino.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMagazzino.Size = New System.Drawing.Size(526, 568)
        Me.TabMagazzino.TabIndex = 0
        Me.TabMagazzino.Text = "Magazzino"
        Me.TabMagazzino.UseVisualStyleBackColor = True
        '
        'flowProdotto
        '
        Me.flowProdotto.Controls.Add(Me.Panel1)
        Me.flowProdotto.Controls.Add(Me.pnlTitoloGenere)
        Me.flowProdotto.Controls.Add(Me.Panel2)
        Me.flowProdotto.Controls.Add(Me.pnlTipologiaMovimento)
        Me.flowProdotto.Controls.Add(Me.Panel3)
        Me.flowProdotto.Controls.Add(Me.pnlFornitoreMagazzino)
        Me.flowProdotto.Location = New System.Drawing.Point(4, 18)
        Me.flowProdotto.Name = "flowProdotto"
        Me.flowProdotto.Size = New System.Drawing.Size(493, 415)
        Me.flowProdotto.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CboProdotto)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(468, 26)
        Me.Panel1.TabIndex = 15
        '
        'CboProdotto
        '
        Me.CboProdotto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboProdotto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboProdotto.BackColor = System.Drawing.Color.Yellow
        Me.CboProdotto.FormattingEnabled = True
        Me.CboProdotto.Location = New System.Drawing.Point(80, 2)
        Me.CboProdotto.Name = "CboProdotto"
        Me.CboProdotto.Size = New System.Drawing.Size(361, 21)
        Me.CboProdotto.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Prodotto"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 4
        '
        'pnlTitoloGenere
        '
        Me.pnlTitoloGenere.Controls.Add(Me.rdScarico)
        Me.pnlTitoloGenere.Controls.Add(Me.rdCarico)
        Me.pnlTitoloGenere.Controls.Add(Me.lblDenominazione)
        Me.pnlTitoloGenere.Location = New System.Drawing.Point(3, 35)
        Me.pnlTitoloGenere.Name = "pnlTitoloGenere"
        Me.pnlTitoloGenere.Size = New System.Drawing.Size(468, 26)
        Me.pnlTitoloGenere.TabIndex = 14
        '
        'rdScarico
        '
        Me.rdScarico.AutoSize = True
        Me.rdScarico.Location = New System.Drawing.Point(143, 6)
        Me.rdScarico.Name = "rdScarico"
        Me.rdScarico.Size = New System.Drawing.Size(59, 17)
        Me.rdScarico.TabIndex = 7
        Me.rdScarico.TabStop = True
        Me.rdScarico.Text = "Scarico"
        Me.rdScarico.UseVisualStyleBackColor = True
        '
        'rdCarico
        '
        Me.rdCarico.AutoSize = True
        Me.rdCarico.Location = New System.Drawing.Point(82, 6)
        Me.rdCarico.Name = "rdCarico"
        Me.rdCarico.Size = New System.Drawing.Size(55, 17)
        Me.rdCarico.TabIndex = 6
        Me.rdCarico.TabStop = True
        Me.rdCarico.Text = "Carico"
        Me.rdCarico.UseVisualStyleBackColor = True
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        Me.lblDenominazione.Location = New System.Drawing.Point(9, 26)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(0, 13)
        Me.lblDenominazione.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboTipologia)
        Me.Panel2.Controls.Add(Me.lblTipologia)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(3, 67)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(468, 26)
        Me.Panel2.TabIndex = 16
        '
        'cboTipologia
        '
        Me.cboTipologia.BackColor = System.Drawing.Color.Yellow
        Me.cboTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipologia.FormattingEnabled = True
        Me.cboTipologia.Location = New System.Drawing.Point(80, 2)
        Me.cboTipologia.Name = "cboTipologia"
        Me.cboTipologia.Size = New System.Drawing.Size(359, 21)
        Me.cboTipologia.TabIndex = 13
        '
        'lblTipologia
        '
        Me.lblTipologia.AutoSize = True
        Me.lblTipologia.Location = New System.Drawing.Point(13, 6)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.Size = New System.Drawing.Size(49, 13)
        Me.lblTipologia.TabIndex = 14
        Me.lblTipologia.Text = "Tipologia"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 4
        '
        'pnlTipologiaMovimento
        '
        Me.pnlTipologiaMovimento.Controls.Add(Me.lblPrezzo)
        Me.pnlTipologiaMovimento.Controls.Add(Me.txtPrezzoMagazzino)
        Me.pnlTipologiaMovimento.Controls.Add(Me.txtQtaMagazzino)
        Me.pnlTipologiaMovimento.Controls.Add(Me.lblQtaMagazzino)
        Me.pnlTipologiaMovimento.Controls.Add(Me.dtpDataMovimento)
        Me.pnlTipologiaMovimento.Controls.Add(Me.lblDataMagazzino)
        Me.pnlTipologiaMovimento.Controls.Add(Me.lblCausale)
        Me.pnlTipologiaMovimento.Controls.Add(Me.txtCausaleMagazzino)
        Me.pnlTipologiaMovimento.Location = New System.Drawing.Point(3, 99)
        Me.pnlTipologiaMovimento.Name = "pnlTipologiaMovimento"
        Me.pnlTipologiaMovimento.Size = New System.Drawing.Size(468, 85)
        Me.pnlTipologiaMovimento.TabIndex = 17
        '
        'lblPrezzo
        '
        Me.lblPrezzo.AutoSize = True
        Me.lblPrezzo.Location = New System.Drawing.Point(260, 60)
        Me.lblPrezzo.Name = "lblPrezzo"
        Me.lblPrezzo.Size = New System.Drawing.Size(39, 13)
        Me.lblPrezzo.TabIndex = 9
        Me.lblPrezzo.Text = "Prezzo"
        '
        'txtPrezzoMagazzino
        '
        Me.txtPrezzoMagazzino.Location = New System.Drawing.Point(308, 57)
        Me.txtPrezzoMagazzino.Name = "txtPrezzoMagazzino"
        Me.txtPrezzoMagazzino.Size = New System.Drawing.Size(103, 21)
        Me.txtPrezzoMagazzino.TabIndex = 8
        Me.txtPrezzoMagazzino.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtaMagazzino
        '
        Me.txtQtaMagazzino.BackColor = System.Drawing.Color.Yellow
        Me.txtQtaMagazzino.Location = New System.Drawing.Point(88, 57)
        Me.txtQtaMagazzino.Name = "txtQtaMagazzino"
        Me.txtQtaMagazzino.Size = New System.Drawing.Size(102, 21)
        Me.txtQtaMagazzino.TabIndex = 3
        Me.txtQtaMagazzino.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQtaMagazzino
        '
        Me.lblQtaMagazzino.AutoSize = True
        Me.lblQtaMagazzino.Location = New System.Drawing.Point(27, 60)
        Me.lblQtaMagazzino.Name = "lblQtaMagazzino"
        Me.lblQtaMagazzino.Size = New System.Drawing.Size(49, 13)
        Me.lblQtaMagazzino.TabIndex = 7
        Me.lblQtaMagazzino.Text = "Quantità"
        '
        'dtpDataMovimento
        '
        Me.dtpDataMovimento.Location = New System.Drawing.Point(88, 3)
        Me.dtpDataMovimento.Name = "dtpDataMovimento"
        Me.dtpDataMovimento.Size = New System.Drawing.Size(170, 21)
        Me.dtpDataMovimento.TabIndex = 1
        '
        'lblDataMagazzino
        '
        Me.lblDataMagazzino.AutoSize = True
        Me.lblDataMagazzino.Location = New System.Drawing.Point(6, 8)
        Me.lblDataMagazzino.Name = "lblDataMagazzino"
        Me.lblDataMagazzino.Size = New System.Drawing.Size(72, 13)
        Me.lblDataMagazzino.TabIndex = 4
        Me.lblDataMagazzino.Text = "Data Operaz."
        '
        'lblCausale
        '
        Me.lblCausale.AutoSize = True
        Me.lblCausale.Location = New System.Drawing.Point(29, 36)
        Me.lblCausale.Name = "lblCausale"
        Me.lblCausale.Size = New System.Drawing.Size(45, 13)
        Me.lblCausale.TabIndex = 3
        Me.lblCausale.Text = "Causale"
        '
        'txtCausaleMagazzino
        '
        Me.txtCausaleMagazzino.Location = New System.Drawing.Point(88, 30)
        Me.txtCausaleMagazzino.Name = "txtCausaleMagazzino"
        Me.txtCausaleMagazzino.Size = New System.Drawing.Size(377, 21)
        Me.txtCausaleMagazzino.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdnessuno)
        Me.Panel3.Controls.Add(Me.rdFornitore)
        Me.Panel3.Controls.Add(Me.rdCliente)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(3, 190)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(468, 26)
        Me.Panel3.TabIndex = 15
        '
        'rdnessuno
        '
        Me.rdnessuno.AutoSize = True
        Me.rdnessuno.Location = New System.Drawing.Point(225, 5)
        Me.rdnessuno.Name = "rdnessuno"
        Me.rdnessuno.Size = New System.Drawing.Size(66, 17)
        Me.rdnessuno.TabIndex = 8
        Me.rdnessuno.TabStop = True
        Me.rdnessuno.Text = "Nessuno"
        Me.rdnessuno.UseVisualStyleBackColor = True
        '
        'rdFornitore
        '
        Me.rdFornitore.AutoSize = True
        Me.rdFornitore.Location = New System.Drawing.Point(143, 6)
        Me.rdFornitore.Name = "rdFornitore"
        Me.rdFornitore.Size = New System.Drawing.Size(69, 17)
        Me.rdFornitore.TabIndex = 7
        Me.rdFornitore.TabStop = True
        Me.rdFornitore.Text = "Fornitore"
        Me.rdFornitore.UseVisualStyleBackColor = True
        '
        'rdCliente
        '
        Me.rdCliente.AutoSize = True
        Me.rdCliente.Location = New System.Drawing.Point(82, 6)
        Me.rdCliente.Name = "rdCliente"
        Me.rdCliente.Size = New System.Drawing.Size(58, 17)
        Me.rdCliente.TabIndex = 6
        Me.rdCliente.TabStop = True
        Me.rdCliente.Text = "Cliente"
        Me.rdCliente.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 4
        '
        'pnlFornitoreMagazzino
        '
        Me.pnlFornitoreMagazzino.Controls.Add(Me.cboProvenienzaCliente)
        Me.pnlFornitoreMagazzino.Controls.Add(Me.cboProvenienzaFornitore)
        Me.pnlFornitoreMagazzino.Controls.Add(Me.pnlDocumentoMagazzino)
        Me.pnlFornitoreMagazzino.Controls.Add(Me.lblProvenienza)
        Me.pnlFornitoreMagazzino.Location = New System.Drawing.Point(3, 222)
        Me.pnlFornitoreMagazzino.Name = "pnlFornitoreMagazzino"
        Me.pnlFornitoreMagazzino.Size = New System.Drawing.Size(470, 34)
        Me.pnlFornitoreMagazzino.TabIndex = 18
        '
        'cboProvenienzaCliente
        '
        Me.cboProvenienzaCliente.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboProvenienzaCliente.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProvenienzaCliente.DisplayMember = "idCliente"
        Me.cboProvenienzaCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvenienzaCliente.FormattingEnabled = True
        Me.cboProvenienzaCliente.Location = New System.Drawing.Point(86, 7)
        Me.cboProvenienzaCliente.Name = "cboProvenienzaCliente"
        Me.cboProvenienzaCliente.Size = New System.Drawing.Size(276, 21)
        Me.cboProvenienzaCliente.TabIndex = 6
        Me.cboProvenienzaCliente.ValueMember = "idCliente"
        '
        'cboProvenienzaFornitore
        '
        Me.cboProvenienzaFornitore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboProvenienzaFornitore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProvenienzaFornitore.DisplayMember = "idFornitore"
        Me.cboProvenienzaFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvenienzaFornitore.FormattingEnabled = True
        Me.cboProvenienzaFornitore.Location = New System.Drawing.Point(86, 7)
        Me.cboProvenienzaFornitore.Name = "cboProvenienzaFornitore"
        Me.cboProvenienzaFornitore.Size = New System.Drawing.Size(276, 21)
        Me.cboProvenienzaFornitore.TabIndex = 7
        Me.cboProvenienzaFornitore.ValueMember = "idFornitore"
        '
        'pnlDocumentoMagazzino
        '
        Me.pnlDocumentoMagazzino.AutoSize = True
        Me.pnlDocumentoMagazzino.Location = New System.Drawing.Point(10, 39)
        Me.pnlDocumentoMagazzino.Name = "pnlDocumentoMagazzino"
        Me.pnlDocumentoMagazzino.Size = New System.Drawing.Size(61, 13)
        Me.pnlDocumentoMagazzino.TabIndex = 2
        Me.pnlDocumentoMagazzino.Text = "Documento"
        '
        'lblProvenienza
        '
        Me.lblProvenienza.AutoSize = True
        Me.lblProvenienza.Location = New System.Drawing.Point(5, 6)
        Me.lblProvenienza.Name = "lblProvenienza"
        Me.lblProvenienza.Size = New System.Drawing.Size(66, 13)
        Me.lblProvenienza.TabIndex = 0
        Me.lblProvenienza.Text = "Provenienza"
        '
        'TabGiacenze
        '
        Me.TabGiacenze.Controls.Add(Me.Panel8)
        Me.TabGiacenze.Controls.Add(Me.Panel7)
        Me.TabGiacenze.Location = New System.Drawing.Point(4, 22)
        Me.TabGiacenze.Name = "TabGiacenze"
        Me.TabGiacenze.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGiacenze.Size = New System.Drawing.Size(526, 568)
        Me.TabGiacenze.TabIndex = 1
        Me.TabGiacenze.Text = "Giacenze"
        Me.TabGiacenze.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmdGiacenze)
        Me.Panel8.Location = New System.Drawing.Point(21, 65)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(464, 64)
        Me.Panel8.TabIndex = 4
        '
        'cmdGiacenze
        '
        Me.cmdGiacenze.Location = New System.Drawing.Point(171, 19)
        Me.cmdGiacenze.Name = "cmdGiacenze"
        Me.cmdGiacenze.Size = New System.Drawing.Size(114, 32)
        Me.cmdGiacenze.TabIndex = 0
        Me.cmdGiacenze.Text = "Elabora"
        Me.cmdGiacenze.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dateGiacenze)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Location = New System.Drawing.Point(19, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(466, 55)
        Me.Panel7.TabIndex = 3
        '
        'dateGiacenze
        '
        Me.dateGiacenze.Location = New System.Drawing.Point(224, 10)
        Me.dateGiacenze.Name = "dateGiacenze"
        Me.dateGiacenze.Size = New System.Drawing.Size(190, 21)
        Me.dateGiacenze.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Elabora giacenze di magazzino al:"
        '
        'PnlLista
        '
        Me.PnlLista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlLista.Controls.Add(Me.cbo_Cercatipo)
        Me.PnlLista.Controls.Add(Me.cbo_CercaPer)
        Me.PnlLista.Controls.Add(Me.txtCerca)
        Me.PnlLista.Controls.Add(Me.lblRicerca)
        Me.PnlLista.Controls.Add(Me.lblFiltro)
        Me.PnlLista.Controls.Add(Me.dgLista)
        Me.PnlLista.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlLista.Location = New System.Drawing.Point(552, 19)
        Me.PnlLista.Name = "PnlLista"
        Me.PnlLista.Size = New System.Drawing.Size(712, 608)
        Me.PnlLista.TabIndex = 2
        '
        'cbo_Cercatipo
        '
        Me.cbo_Cercatipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Cercatipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Cercatipo.FormattingEnabled = True
        Me.cbo_Cercatipo.Location = New System.Drawing.Point(206, 7)
        Me.cbo_Cercatipo.MaxLength = 10
        Me.cbo_Cercatipo.Name = "cbo_Cercatipo"
        Me.cbo_Cercatipo.Size = New System.Drawing.Size(103, 21)
        Me.cbo_Cercatipo.TabIndex = 105
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(76, 7)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 104
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(314, 6)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(177, 21)
        Me.txtCerca.TabIndex = 103
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(10, 12)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 102
        Me.lblRicerca.Text = "Cerca per"
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(512, 7)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(0, 13)
        Me.lblFiltro.TabIndex = 91
        '
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = False
        Me.dgLista.AllowUserToDeleteRows = False
        Me.dgLista.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgLista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLista.BackgroundColor = System.Drawing.Color.White
        Me.dgLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLista.Location = New System.Drawing.Point(6, 32)
        Me.dgLista.MultiSelect = False
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = True
        Me.dgLista.RowHeadersVisible = False
        Me.dgLista.RowTemplate.Height = 15
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(697, 571)
        Me.dgLista.StandardTab = True
        Me.dgLista.TabIndex = 81
        '
        'FrmMagazzino
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(1290, 686)
        Me.ControlBox = False
        Me.Controls.Add(Me.grmpDettagli)
        Me.Controls.Add(Me.pnl_paging)
        Me.Controls.Add(Me.pnl_pulsanti)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmMagazzino"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Clienti"
        Me.TopMost = True
        Me.pnl_paging.ResumeLayout(False)
        Me.pnl_paging.PerformLayout()
        Me.pnl_pulsanti.ResumeLayout(False)
        Me.grmpDettagli.ResumeLayout(False)
        Me.pnlDettagli.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabMagazzino.ResumeLayout(False)
        Me.flowProdotto.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlTitoloGenere.ResumeLayout(False)
        Me.pnlTitoloGenere.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlTipologiaMovimento.ResumeLayout(False)
        Me.pnlTipologiaMovimento.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlFornitoreMagazzino.ResumeLayout(False)
        Me.pnlFornitoreMagazzino.PerformLayout()
        Me.TabGiacenze.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.PnlLista.ResumeLayout(False)
        Me.PnlLista.PerformLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grmpDettagli As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDettagli As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabMagazzino As System.Windows.Forms.TabPage
    Friend WithEvents TabGiacenze As System.Windows.Forms.TabPage
    Friend WithEvents PnlLista As System.Windows.Forms.Panel
    Friend WithEvents pnl_pulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnl_paging As System.Windows.Forms.Panel
    Friend WithEvents dgLista As GestionaleSemplice.GridViewStandard
    Friend WithEvents cmdNuovo As System.Windows.Forms.Button
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents flowProdotto As FlowLayoutPanel
    Friend WithEvents pnlTitoloGenere As Panel
    Friend WithEvents lblDenominazione As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CboProdotto As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents rdScarico As RadioButton
    Friend WithEvents rdCarico As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents cboTipologia As ComboBox
    Friend WithEvents lblTipologia As Label
    Friend WithEvents pnlTipologiaMovimento As Panel
    Friend WithEvents lblPrezzo As Label
    Friend WithEvents txtPrezzoMagazzino As TextBox
    Friend WithEvents txtQtaMagazzino As TextBox
    Friend WithEvents lblQtaMagazzino As Label
    Friend WithEvents dtpDataMovimento As DateTimePicker
    Friend WithEvents lblDataMagazzino As Label
    Friend WithEvents lblCausale As Label
    Friend WithEvents txtCausaleMagazzino As TextBox
    Friend WithEvents pnlFornitoreMagazzino As Panel
    Friend WithEvents pnlDocumentoMagazzino As Label
    Friend WithEvents lblProvenienza As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents rdFornitore As RadioButton
    Friend WithEvents rdCliente As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents rdnessuno As RadioButton
    Friend WithEvents cboProvenienzaCliente As ComboBox
    Friend WithEvents cboProvenienzaFornitore As ComboBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents cmdGiacenze As Button
    Friend WithEvents Panel7 As Panel
    Friend WithEvents dateGiacenze As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents lbl_totpage As Label
    Friend WithEvents lbl_npage As Label
    Friend WithEvents lbl_pagDi As Label
    Friend WithEvents Btn_PagePrev As Button
    Friend WithEvents Btn_PageNext As Button
    Friend WithEvents cbo_Cercatipo As ComboBox
    Friend WithEvents cbo_CercaPer As ComboBox
    Friend WithEvents txtCerca As TextBox
    Friend WithEvents lblRicerca As Label
End Class
