<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProdotti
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
        Me.grmpDettagli = New System.Windows.Forms.GroupBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabProdotto = New System.Windows.Forms.TabPage()
        Me.cboTipologia = New System.Windows.Forms.ComboBox()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.groupDimensioni = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtProfondita = New System.Windows.Forms.TextBox()
        Me.lblProfondita = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLarghezza = New System.Windows.Forms.TextBox()
        Me.lblLarghezza = New System.Windows.Forms.Label()
        Me.lblcm = New System.Windows.Forms.Label()
        Me.txtAltezza = New System.Windows.Forms.TextBox()
        Me.lblAltezza = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CboProdotto = New System.Windows.Forms.ComboBox()
        Me.cmdSaveProdotti = New System.Windows.Forms.Button()
        Me.btnCercaProdotti = New System.Windows.Forms.Button()
        Me.dgrProdotti = New GestionaleSemplice.GridViewStandard()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.pnlFornitore = New System.Windows.Forms.Panel()
        Me.cboFornitore = New System.Windows.Forms.ComboBox()
        Me.lblFornitore = New System.Windows.Forms.Label()
        Me.pnlscortaminima = New System.Windows.Forms.Panel()
        Me.txtscortaminima = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboUm = New System.Windows.Forms.ComboBox()
        Me.lblUm = New System.Windows.Forms.Label()
        Me.lblSconto = New System.Windows.Forms.Label()
        Me.txtPrezzo = New System.Windows.Forms.TextBox()
        Me.txtSconto = New System.Windows.Forms.TextBox()
        Me.txtCostoAcqIvaEsc = New System.Windows.Forms.TextBox()
        Me.lblPrezzo = New System.Windows.Forms.Label()
        Me.cboAliquota = New System.Windows.Forms.ComboBox()
        Me.lblAliquota = New System.Windows.Forms.Label()
        Me.CboIvaAcquisto = New System.Windows.Forms.ComboBox()
        Me.txtPrezzoIvato = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblPrezzoIvato = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCostoAcqIvaInc = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlNome = New System.Windows.Forms.Panel()
        Me.txtEan = New System.Windows.Forms.TextBox()
        Me.lblEan = New System.Windows.Forms.Label()
        Me.txtRiferimento = New System.Windows.Forms.TextBox()
        Me.lblRiferimento = New System.Windows.Forms.Label()
        Me.pnlProduttore = New System.Windows.Forms.Panel()
        Me.cboProduttore = New System.Windows.Forms.ComboBox()
        Me.picAddProduttore = New System.Windows.Forms.PictureBox()
        Me.lblProduttore = New System.Windows.Forms.Label()
        Me.pnlGiacenze = New System.Windows.Forms.Panel()
        Me.txt_disponibili = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_giacenza = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlDescrizione = New System.Windows.Forms.Panel()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.pnlCategoria = New System.Windows.Forms.Panel()
        Me.lblCategoria = New System.Windows.Forms.Label()
        Me.picAddCategory = New System.Windows.Forms.PictureBox()
        Me.cboCategoria = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.grmpDettagli.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabProdotto.SuspendLayout()
        Me.groupDimensioni.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgrProdotti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFornitore.SuspendLayout()
        Me.pnlscortaminima.SuspendLayout()
        Me.pnlNome.SuspendLayout()
        Me.pnlProduttore.SuspendLayout()
        CType(Me.picAddProduttore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGiacenze.SuspendLayout()
        Me.pnlDescrizione.SuspendLayout()
        Me.pnlCategoria.SuspendLayout()
        CType(Me.picAddCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grmpDettagli
        '
        Me.grmpDettagli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grmpDettagli.Controls.Add(Me.TabControl)
        Me.grmpDettagli.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grmpDettagli.ForeColor = System.Drawing.Color.Black
        Me.grmpDettagli.Location = New System.Drawing.Point(5, 12)
        Me.grmpDettagli.Name = "grmpDettagli"
        Me.grmpDettagli.Size = New System.Drawing.Size(911, 578)
        Me.grmpDettagli.TabIndex = 1
        Me.grmpDettagli.TabStop = False
        Me.grmpDettagli.Text = "Gestione Prodotti"
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.TabProdotto)
        Me.TabControl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(7, 20)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(912, 552)
        Me.TabControl.TabIndex = 0
        '
        'TabProdotto
        '
        Me.TabProdotto.AutoScroll = True
        Me.TabProdotto.Controls.Add(Me.cboTipologia)
        Me.TabProdotto.Controls.Add(Me.lblTipologia)
        Me.TabProdotto.Controls.Add(Me.groupDimensioni)
        Me.TabProdotto.Controls.Add(Me.GroupBox1)
        Me.TabProdotto.Controls.Add(Me.txtNome)
        Me.TabProdotto.Controls.Add(Me.lblNome)
        Me.TabProdotto.Controls.Add(Me.pnlFornitore)
        Me.TabProdotto.Controls.Add(Me.pnlscortaminima)
        Me.TabProdotto.Controls.Add(Me.cboUm)
        Me.TabProdotto.Controls.Add(Me.lblUm)
        Me.TabProdotto.Controls.Add(Me.lblSconto)
        Me.TabProdotto.Controls.Add(Me.txtPrezzo)
        Me.TabProdotto.Controls.Add(Me.txtSconto)
        Me.TabProdotto.Controls.Add(Me.txtCostoAcqIvaEsc)
        Me.TabProdotto.Controls.Add(Me.lblPrezzo)
        Me.TabProdotto.Controls.Add(Me.cboAliquota)
        Me.TabProdotto.Controls.Add(Me.lblAliquota)
        Me.TabProdotto.Controls.Add(Me.CboIvaAcquisto)
        Me.TabProdotto.Controls.Add(Me.txtPrezzoIvato)
        Me.TabProdotto.Controls.Add(Me.Label11)
        Me.TabProdotto.Controls.Add(Me.lblPrezzoIvato)
        Me.TabProdotto.Controls.Add(Me.Label8)
        Me.TabProdotto.Controls.Add(Me.txtCostoAcqIvaInc)
        Me.TabProdotto.Controls.Add(Me.Label10)
        Me.TabProdotto.Controls.Add(Me.pnlNome)
        Me.TabProdotto.Controls.Add(Me.pnlProduttore)
        Me.TabProdotto.Controls.Add(Me.pnlGiacenze)
        Me.TabProdotto.Controls.Add(Me.pnlDescrizione)
        Me.TabProdotto.Controls.Add(Me.pnlCategoria)
        Me.TabProdotto.Location = New System.Drawing.Point(4, 22)
        Me.TabProdotto.Name = "TabProdotto"
        Me.TabProdotto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProdotto.Size = New System.Drawing.Size(904, 526)
        Me.TabProdotto.TabIndex = 0
        Me.TabProdotto.Text = "Prodotto"
        Me.TabProdotto.UseVisualStyleBackColor = True
        '
        'cboTipologia
        '
        Me.cboTipologia.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTipologia.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTipologia.BackColor = System.Drawing.Color.Yellow
        Me.cboTipologia.Location = New System.Drawing.Point(114, 14)
        Me.cboTipologia.MaxDropDownItems = 3
        Me.cboTipologia.Name = "cboTipologia"
        Me.cboTipologia.Size = New System.Drawing.Size(199, 21)
        Me.cboTipologia.TabIndex = 0
        '
        'lblTipologia
        '
        Me.lblTipologia.AutoSize = True
        Me.lblTipologia.Location = New System.Drawing.Point(39, 18)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.Size = New System.Drawing.Size(49, 13)
        Me.lblTipologia.TabIndex = 7
        Me.lblTipologia.Text = "Tipologia"
        '
        'groupDimensioni
        '
        Me.groupDimensioni.Controls.Add(Me.Label3)
        Me.groupDimensioni.Controls.Add(Me.txtPeso)
        Me.groupDimensioni.Controls.Add(Me.Label4)
        Me.groupDimensioni.Controls.Add(Me.Label2)
        Me.groupDimensioni.Controls.Add(Me.txtProfondita)
        Me.groupDimensioni.Controls.Add(Me.lblProfondita)
        Me.groupDimensioni.Controls.Add(Me.Label1)
        Me.groupDimensioni.Controls.Add(Me.txtLarghezza)
        Me.groupDimensioni.Controls.Add(Me.lblLarghezza)
        Me.groupDimensioni.Controls.Add(Me.lblcm)
        Me.groupDimensioni.Controls.Add(Me.txtAltezza)
        Me.groupDimensioni.Controls.Add(Me.lblAltezza)
        Me.groupDimensioni.Location = New System.Drawing.Point(529, 58)
        Me.groupDimensioni.Name = "groupDimensioni"
        Me.groupDimensioni.Size = New System.Drawing.Size(362, 111)
        Me.groupDimensioni.TabIndex = 25
        Me.groupDimensioni.TabStop = False
        Me.groupDimensioni.Text = "Dimensioni"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Kg"
        '
        'txtPeso
        '
        Me.txtPeso.Location = New System.Drawing.Point(47, 68)
        Me.txtPeso.MaxLength = 10
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Size = New System.Drawing.Size(64, 21)
        Me.txtPeso.TabIndex = 3
        Me.txtPeso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Peso"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(276, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "cm"
        '
        'txtProfondita
        '
        Me.txtProfondita.Location = New System.Drawing.Point(206, 65)
        Me.txtProfondita.MaxLength = 10
        Me.txtProfondita.Name = "txtProfondita"
        Me.txtProfondita.Size = New System.Drawing.Size(64, 21)
        Me.txtProfondita.TabIndex = 2
        Me.txtProfondita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblProfondita
        '
        Me.lblProfondita.AutoSize = True
        Me.lblProfondita.Location = New System.Drawing.Point(166, 68)
        Me.lblProfondita.Name = "lblProfondita"
        Me.lblProfondita.Size = New System.Drawing.Size(31, 13)
        Me.lblProfondita.TabIndex = 2
        Me.lblProfondita.Text = "Prof."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(278, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "cm"
        '
        'txtLarghezza
        '
        Me.txtLarghezza.Location = New System.Drawing.Point(208, 25)
        Me.txtLarghezza.MaxLength = 10
        Me.txtLarghezza.Name = "txtLarghezza"
        Me.txtLarghezza.Size = New System.Drawing.Size(64, 21)
        Me.txtLarghezza.TabIndex = 1
        Me.txtLarghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLarghezza
        '
        Me.lblLarghezza.AutoSize = True
        Me.lblLarghezza.Location = New System.Drawing.Point(173, 28)
        Me.lblLarghezza.Name = "lblLarghezza"
        Me.lblLarghezza.Size = New System.Drawing.Size(26, 13)
        Me.lblLarghezza.TabIndex = 1
        Me.lblLarghezza.Text = "Lar."
        '
        'lblcm
        '
        Me.lblcm.AutoSize = True
        Me.lblcm.Location = New System.Drawing.Point(117, 28)
        Me.lblcm.Name = "lblcm"
        Me.lblcm.Size = New System.Drawing.Size(20, 13)
        Me.lblcm.TabIndex = 2
        Me.lblcm.Text = "cm"
        '
        'txtAltezza
        '
        Me.txtAltezza.Location = New System.Drawing.Point(47, 25)
        Me.txtAltezza.MaxLength = 10
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.Size = New System.Drawing.Size(64, 21)
        Me.txtAltezza.TabIndex = 0
        Me.txtAltezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAltezza
        '
        Me.lblAltezza.AutoSize = True
        Me.lblAltezza.Location = New System.Drawing.Point(15, 28)
        Me.lblAltezza.Name = "lblAltezza"
        Me.lblAltezza.Size = New System.Drawing.Size(24, 13)
        Me.lblAltezza.TabIndex = 0
        Me.lblAltezza.Text = "Alt."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CboProdotto)
        Me.GroupBox1.Controls.Add(Me.cmdSaveProdotti)
        Me.GroupBox1.Controls.Add(Me.btnCercaProdotti)
        Me.GroupBox1.Controls.Add(Me.dgrProdotti)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 339)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(687, 178)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Composta Da:"
        '
        'CboProdotto
        '
        Me.CboProdotto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboProdotto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboProdotto.BackColor = System.Drawing.Color.Yellow
        Me.CboProdotto.DisplayMember = "nome"
        Me.CboProdotto.FormattingEnabled = True
        Me.CboProdotto.Location = New System.Drawing.Point(61, 20)
        Me.CboProdotto.Name = "CboProdotto"
        Me.CboProdotto.Size = New System.Drawing.Size(362, 21)
        Me.CboProdotto.TabIndex = 1
        Me.CboProdotto.ValueMember = "idProdotto"
        '
        'cmdSaveProdotti
        '
        Me.cmdSaveProdotti.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveProdotti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveProdotti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveProdotti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveProdotti.ForeColor = System.Drawing.Color.White
        Me.cmdSaveProdotti.Image = My.Resources.AddBlue
        Me.cmdSaveProdotti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveProdotti.Location = New System.Drawing.Point(426, 18)
        Me.cmdSaveProdotti.Name = "cmdSaveProdotti"
        Me.cmdSaveProdotti.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveProdotti.Size = New System.Drawing.Size(91, 25)
        Me.cmdSaveProdotti.TabIndex = 2
        Me.cmdSaveProdotti.Text = "Aggiungi"
        Me.cmdSaveProdotti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveProdotti.UseVisualStyleBackColor = False
        '
        'btnCercaProdotti
        '
        Me.btnCercaProdotti.BackColor = System.Drawing.Color.SteelBlue
        Me.btnCercaProdotti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCercaProdotti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCercaProdotti.ForeColor = System.Drawing.Color.White
        Me.btnCercaProdotti.Location = New System.Drawing.Point(36, 18)
        Me.btnCercaProdotti.Name = "btnCercaProdotti"
        Me.btnCercaProdotti.Size = New System.Drawing.Size(25, 25)
        Me.btnCercaProdotti.TabIndex = 0
        Me.btnCercaProdotti.Text = "..."
        Me.btnCercaProdotti.UseVisualStyleBackColor = False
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
        Me.dgrProdotti.Location = New System.Drawing.Point(36, 47)
        Me.dgrProdotti.MultiSelect = False
        Me.dgrProdotti.Name = "dgrProdotti"
        Me.dgrProdotti.ReadOnly = True
        Me.dgrProdotti.RowHeadersVisible = False
        Me.dgrProdotti.RowHeadersWidth = 51
        Me.dgrProdotti.RowTemplate.Height = 15
        Me.dgrProdotti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrProdotti.Size = New System.Drawing.Size(481, 117)
        Me.dgrProdotti.StandardTab = True
        Me.dgrProdotti.TabIndex = 3
        '
        'txtNome
        '
        Me.txtNome.AcceptsTab = True
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(366, 15)
        Me.txtNome.MaxLength = 63
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(347, 21)
        Me.txtNome.TabIndex = 0
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.Location = New System.Drawing.Point(322, 21)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(34, 13)
        Me.lblNome.TabIndex = 2
        Me.lblNome.Text = "Nome"
        '
        'pnlFornitore
        '
        Me.pnlFornitore.Controls.Add(Me.cboFornitore)
        Me.pnlFornitore.Controls.Add(Me.lblFornitore)
        Me.pnlFornitore.Location = New System.Drawing.Point(5, 217)
        Me.pnlFornitore.Name = "pnlFornitore"
        Me.pnlFornitore.Size = New System.Drawing.Size(492, 32)
        Me.pnlFornitore.TabIndex = 15
        '
        'cboFornitore
        '
        Me.cboFornitore.DisplayMember = "idFornitore"
        Me.cboFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFornitore.FormattingEnabled = True
        Me.cboFornitore.Location = New System.Drawing.Point(103, 8)
        Me.cboFornitore.Name = "cboFornitore"
        Me.cboFornitore.Size = New System.Drawing.Size(349, 21)
        Me.cboFornitore.TabIndex = 0
        Me.cboFornitore.ValueMember = "idFornitore"
        '
        'lblFornitore
        '
        Me.lblFornitore.AutoSize = True
        Me.lblFornitore.Location = New System.Drawing.Point(37, 11)
        Me.lblFornitore.Name = "lblFornitore"
        Me.lblFornitore.Size = New System.Drawing.Size(51, 13)
        Me.lblFornitore.TabIndex = 12
        Me.lblFornitore.Text = "Fornitore"
        '
        'pnlscortaminima
        '
        Me.pnlscortaminima.Controls.Add(Me.txtscortaminima)
        Me.pnlscortaminima.Controls.Add(Me.Label12)
        Me.pnlscortaminima.Location = New System.Drawing.Point(385, 305)
        Me.pnlscortaminima.Name = "pnlscortaminima"
        Me.pnlscortaminima.Size = New System.Drawing.Size(200, 28)
        Me.pnlscortaminima.TabIndex = 24
        '
        'txtscortaminima
        '
        Me.txtscortaminima.Location = New System.Drawing.Point(83, 3)
        Me.txtscortaminima.MaxLength = 4
        Me.txtscortaminima.Name = "txtscortaminima"
        Me.txtscortaminima.Size = New System.Drawing.Size(60, 21)
        Me.txtscortaminima.TabIndex = 0
        Me.txtscortaminima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Scorta minima" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboUm
        '
        Me.cboUm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUm.FormattingEnabled = True
        Me.cboUm.Location = New System.Drawing.Point(301, 308)
        Me.cboUm.Name = "cboUm"
        Me.cboUm.Size = New System.Drawing.Size(81, 21)
        Me.cboUm.TabIndex = 23
        '
        'lblUm
        '
        Me.lblUm.AutoSize = True
        Me.lblUm.Location = New System.Drawing.Point(220, 313)
        Me.lblUm.Name = "lblUm"
        Me.lblUm.Size = New System.Drawing.Size(77, 13)
        Me.lblUm.TabIndex = 0
        Me.lblUm.Text = "Unità di Misura"
        '
        'lblSconto
        '
        Me.lblSconto.AutoSize = True
        Me.lblSconto.Location = New System.Drawing.Point(63, 316)
        Me.lblSconto.Name = "lblSconto"
        Me.lblSconto.Size = New System.Drawing.Size(40, 13)
        Me.lblSconto.TabIndex = 1
        Me.lblSconto.Text = "Sconto"
        '
        'txtPrezzo
        '
        Me.txtPrezzo.BackColor = System.Drawing.Color.White
        Me.txtPrezzo.Location = New System.Drawing.Point(106, 285)
        Me.txtPrezzo.MaxLength = 10
        Me.txtPrezzo.Name = "txtPrezzo"
        Me.txtPrezzo.Size = New System.Drawing.Size(81, 21)
        Me.txtPrezzo.TabIndex = 19
        Me.txtPrezzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSconto
        '
        Me.txtSconto.Location = New System.Drawing.Point(106, 312)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(60, 21)
        Me.txtSconto.TabIndex = 22
        Me.txtSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCostoAcqIvaEsc
        '
        Me.txtCostoAcqIvaEsc.BackColor = System.Drawing.Color.White
        Me.txtCostoAcqIvaEsc.Location = New System.Drawing.Point(106, 258)
        Me.txtCostoAcqIvaEsc.MaxLength = 10
        Me.txtCostoAcqIvaEsc.Name = "txtCostoAcqIvaEsc"
        Me.txtCostoAcqIvaEsc.Size = New System.Drawing.Size(81, 21)
        Me.txtCostoAcqIvaEsc.TabIndex = 16
        Me.txtCostoAcqIvaEsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrezzo
        '
        Me.lblPrezzo.AutoSize = True
        Me.lblPrezzo.Location = New System.Drawing.Point(4, 291)
        Me.lblPrezzo.Name = "lblPrezzo"
        Me.lblPrezzo.Size = New System.Drawing.Size(96, 13)
        Me.lblPrezzo.TabIndex = 7
        Me.lblPrezzo.Text = "Prezzo Iva esclusa"
        '
        'cboAliquota
        '
        Me.cboAliquota.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAliquota.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAliquota.BackColor = System.Drawing.Color.Yellow
        Me.cboAliquota.DisplayMember = "idIva"
        Me.cboAliquota.FormattingEnabled = True
        Me.cboAliquota.Location = New System.Drawing.Point(469, 283)
        Me.cboAliquota.Name = "cboAliquota"
        Me.cboAliquota.Size = New System.Drawing.Size(191, 21)
        Me.cboAliquota.TabIndex = 21
        Me.cboAliquota.ValueMember = "idIva"
        '
        'lblAliquota
        '
        Me.lblAliquota.AutoSize = True
        Me.lblAliquota.Location = New System.Drawing.Point(400, 290)
        Me.lblAliquota.Name = "lblAliquota"
        Me.lblAliquota.Size = New System.Drawing.Size(63, 13)
        Me.lblAliquota.TabIndex = 0
        Me.lblAliquota.Text = "IVA Vendita"
        '
        'CboIvaAcquisto
        '
        Me.CboIvaAcquisto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboIvaAcquisto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboIvaAcquisto.BackColor = System.Drawing.Color.White
        Me.CboIvaAcquisto.DisplayMember = "idIva"
        Me.CboIvaAcquisto.FormattingEnabled = True
        Me.CboIvaAcquisto.Location = New System.Drawing.Point(469, 258)
        Me.CboIvaAcquisto.Name = "CboIvaAcquisto"
        Me.CboIvaAcquisto.Size = New System.Drawing.Size(191, 21)
        Me.CboIvaAcquisto.TabIndex = 18
        Me.CboIvaAcquisto.ValueMember = "idIva"
        '
        'txtPrezzoIvato
        '
        Me.txtPrezzoIvato.BackColor = System.Drawing.Color.White
        Me.txtPrezzoIvato.Location = New System.Drawing.Point(301, 282)
        Me.txtPrezzoIvato.Name = "txtPrezzoIvato"
        Me.txtPrezzoIvato.Size = New System.Drawing.Size(81, 21)
        Me.txtPrezzoIvato.TabIndex = 20
        Me.txtPrezzoIvato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(397, 265)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "IVA acquisto"
        '
        'lblPrezzoIvato
        '
        Me.lblPrezzoIvato.AutoSize = True
        Me.lblPrezzoIvato.Location = New System.Drawing.Point(204, 291)
        Me.lblPrezzoIvato.Name = "lblPrezzoIvato"
        Me.lblPrezzoIvato.Size = New System.Drawing.Size(93, 13)
        Me.lblPrezzoIvato.TabIndex = 2
        Me.lblPrezzoIvato.Text = "Prezzo Iva inclusa"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 263)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Costo Iva esclusa"
        '
        'txtCostoAcqIvaInc
        '
        Me.txtCostoAcqIvaInc.BackColor = System.Drawing.Color.White
        Me.txtCostoAcqIvaInc.Location = New System.Drawing.Point(301, 258)
        Me.txtCostoAcqIvaInc.Name = "txtCostoAcqIvaInc"
        Me.txtCostoAcqIvaInc.Size = New System.Drawing.Size(81, 21)
        Me.txtCostoAcqIvaInc.TabIndex = 17
        Me.txtCostoAcqIvaInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(204, 263)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Costo Iva inclusa"
        '
        'pnlNome
        '
        Me.pnlNome.Controls.Add(Me.txtEan)
        Me.pnlNome.Controls.Add(Me.lblEan)
        Me.pnlNome.Controls.Add(Me.txtRiferimento)
        Me.pnlNome.Controls.Add(Me.lblRiferimento)
        Me.pnlNome.Location = New System.Drawing.Point(6, 45)
        Me.pnlNome.Name = "pnlNome"
        Me.pnlNome.Size = New System.Drawing.Size(470, 30)
        Me.pnlNome.TabIndex = 11
        '
        'txtEan
        '
        Me.txtEan.Location = New System.Drawing.Point(271, 3)
        Me.txtEan.MaxLength = 100
        Me.txtEan.Name = "txtEan"
        Me.txtEan.Size = New System.Drawing.Size(187, 21)
        Me.txtEan.TabIndex = 3
        '
        'lblEan
        '
        Me.lblEan.AutoSize = True
        Me.lblEan.Location = New System.Drawing.Point(200, 10)
        Me.lblEan.Name = "lblEan"
        Me.lblEan.Size = New System.Drawing.Size(59, 13)
        Me.lblEan.TabIndex = 4
        Me.lblEan.Text = "Cod. Barre"
        '
        'txtRiferimento
        '
        Me.txtRiferimento.Location = New System.Drawing.Point(105, 5)
        Me.txtRiferimento.MaxLength = 100
        Me.txtRiferimento.Name = "txtRiferimento"
        Me.txtRiferimento.Size = New System.Drawing.Size(92, 21)
        Me.txtRiferimento.TabIndex = 2
        '
        'lblRiferimento
        '
        Me.lblRiferimento.AutoSize = True
        Me.lblRiferimento.Location = New System.Drawing.Point(25, 7)
        Me.lblRiferimento.Name = "lblRiferimento"
        Me.lblRiferimento.Size = New System.Drawing.Size(62, 13)
        Me.lblRiferimento.TabIndex = 0
        Me.lblRiferimento.Text = "Riferimento"
        '
        'pnlProduttore
        '
        Me.pnlProduttore.Controls.Add(Me.cboProduttore)
        Me.pnlProduttore.Controls.Add(Me.picAddProduttore)
        Me.pnlProduttore.Controls.Add(Me.lblProduttore)
        Me.pnlProduttore.Location = New System.Drawing.Point(6, 181)
        Me.pnlProduttore.Name = "pnlProduttore"
        Me.pnlProduttore.Size = New System.Drawing.Size(492, 30)
        Me.pnlProduttore.TabIndex = 14
        '
        'cboProduttore
        '
        Me.cboProduttore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboProduttore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProduttore.BackColor = System.Drawing.Color.White
        Me.cboProduttore.DisplayMember = "idProduttore"
        Me.cboProduttore.FormattingEnabled = True
        Me.cboProduttore.Location = New System.Drawing.Point(103, 5)
        Me.cboProduttore.Name = "cboProduttore"
        Me.cboProduttore.Size = New System.Drawing.Size(349, 21)
        Me.cboProduttore.TabIndex = 0
        Me.cboProduttore.ValueMember = "idProduttore"
        '
        'picAddProduttore
        '
        Me.picAddProduttore.AccessibleDescription = ""
        Me.picAddProduttore.BackColor = System.Drawing.Color.Transparent
        Me.picAddProduttore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddProduttore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddProduttore.Image = My.Resources.nuovo
        Me.picAddProduttore.Location = New System.Drawing.Point(458, 3)
        Me.picAddProduttore.Name = "picAddProduttore"
        Me.picAddProduttore.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddProduttore.Size = New System.Drawing.Size(24, 24)
        Me.picAddProduttore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddProduttore.TabIndex = 13
        Me.picAddProduttore.TabStop = False
        '
        'lblProduttore
        '
        Me.lblProduttore.AutoSize = True
        Me.lblProduttore.Location = New System.Drawing.Point(33, 8)
        Me.lblProduttore.Name = "lblProduttore"
        Me.lblProduttore.Size = New System.Drawing.Size(59, 13)
        Me.lblProduttore.TabIndex = 12
        Me.lblProduttore.Text = "Produttore"
        '
        'pnlGiacenze
        '
        Me.pnlGiacenze.Controls.Add(Me.txt_disponibili)
        Me.pnlGiacenze.Controls.Add(Me.Label7)
        Me.pnlGiacenze.Controls.Add(Me.txt_giacenza)
        Me.pnlGiacenze.Controls.Add(Me.Label9)
        Me.pnlGiacenze.Location = New System.Drawing.Point(529, 177)
        Me.pnlGiacenze.Name = "pnlGiacenze"
        Me.pnlGiacenze.Size = New System.Drawing.Size(362, 30)
        Me.pnlGiacenze.TabIndex = 11
        Me.pnlGiacenze.Visible = False
        '
        'txt_disponibili
        '
        Me.txt_disponibili.BackColor = System.Drawing.Color.Silver
        Me.txt_disponibili.Location = New System.Drawing.Point(265, 5)
        Me.txt_disponibili.Name = "txt_disponibili"
        Me.txt_disponibili.ReadOnly = True
        Me.txt_disponibili.Size = New System.Drawing.Size(81, 21)
        Me.txt_disponibili.TabIndex = 1
        Me.txt_disponibili.TabStop = False
        Me.txt_disponibili.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(209, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Disponibili"
        '
        'txt_giacenza
        '
        Me.txt_giacenza.BackColor = System.Drawing.Color.Silver
        Me.txt_giacenza.Location = New System.Drawing.Point(103, 5)
        Me.txt_giacenza.Name = "txt_giacenza"
        Me.txt_giacenza.ReadOnly = True
        Me.txt_giacenza.Size = New System.Drawing.Size(81, 21)
        Me.txt_giacenza.TabIndex = 0
        Me.txt_giacenza.TabStop = False
        Me.txt_giacenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(44, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Giacenza"
        '
        'pnlDescrizione
        '
        Me.pnlDescrizione.Controls.Add(Me.txtDescrizione)
        Me.pnlDescrizione.Controls.Add(Me.lblDescrizione)
        Me.pnlDescrizione.Location = New System.Drawing.Point(6, 81)
        Me.pnlDescrizione.Name = "pnlDescrizione"
        Me.pnlDescrizione.Size = New System.Drawing.Size(492, 55)
        Me.pnlDescrizione.TabIndex = 12
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(103, 2)
        Me.txtDescrizione.MaxLength = 255
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrizione.Size = New System.Drawing.Size(349, 50)
        Me.txtDescrizione.TabIndex = 5
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(29, 5)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(61, 13)
        Me.lblDescrizione.TabIndex = 0
        Me.lblDescrizione.Text = "Descrizione"
        '
        'pnlCategoria
        '
        Me.pnlCategoria.Controls.Add(Me.lblCategoria)
        Me.pnlCategoria.Controls.Add(Me.picAddCategory)
        Me.pnlCategoria.Controls.Add(Me.cboCategoria)
        Me.pnlCategoria.Location = New System.Drawing.Point(8, 142)
        Me.pnlCategoria.Name = "pnlCategoria"
        Me.pnlCategoria.Size = New System.Drawing.Size(489, 33)
        Me.pnlCategoria.TabIndex = 13
        '
        'lblCategoria
        '
        Me.lblCategoria.AutoSize = True
        Me.lblCategoria.Location = New System.Drawing.Point(37, 8)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(54, 13)
        Me.lblCategoria.TabIndex = 0
        Me.lblCategoria.Text = "Categoria"
        '
        'picAddCategory
        '
        Me.picAddCategory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picAddCategory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAddCategory.Image = My.Resources.nuovo
        Me.picAddCategory.Location = New System.Drawing.Point(458, 3)
        Me.picAddCategory.Name = "picAddCategory"
        Me.picAddCategory.Padding = New System.Windows.Forms.Padding(2, 0, 2, 4)
        Me.picAddCategory.Size = New System.Drawing.Size(24, 24)
        Me.picAddCategory.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAddCategory.TabIndex = 10
        Me.picAddCategory.TabStop = False
        '
        'cboCategoria
        '
        Me.cboCategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategoria.BackColor = System.Drawing.Color.White
        Me.cboCategoria.DisplayMember = "idCategoria"
        Me.cboCategoria.FormattingEnabled = True
        Me.cboCategoria.Location = New System.Drawing.Point(103, 5)
        Me.cboCategoria.Name = "cboCategoria"
        Me.cboCategoria.Size = New System.Drawing.Size(349, 21)
        Me.cboCategoria.TabIndex = 6
        Me.cboCategoria.ValueMember = "idCategoria"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Image = My.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(786, 596)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(130, 25)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'FrmProdotti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(928, 626)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grmpDettagli)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProdotti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prodotti"
        Me.grmpDettagli.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabProdotto.ResumeLayout(False)
        Me.TabProdotto.PerformLayout()
        Me.groupDimensioni.ResumeLayout(False)
        Me.groupDimensioni.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgrProdotti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFornitore.ResumeLayout(False)
        Me.pnlFornitore.PerformLayout()
        Me.pnlscortaminima.ResumeLayout(False)
        Me.pnlscortaminima.PerformLayout()
        Me.pnlNome.ResumeLayout(False)
        Me.pnlNome.PerformLayout()
        Me.pnlProduttore.ResumeLayout(False)
        Me.pnlProduttore.PerformLayout()
        CType(Me.picAddProduttore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGiacenze.ResumeLayout(False)
        Me.pnlGiacenze.PerformLayout()
        Me.pnlDescrizione.ResumeLayout(False)
        Me.pnlDescrizione.PerformLayout()
        Me.pnlCategoria.ResumeLayout(False)
        Me.pnlCategoria.PerformLayout()
        CType(Me.picAddCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grmpDettagli As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabProdotto As System.Windows.Forms.TabPage
    Friend WithEvents cboTipologia As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipologia As System.Windows.Forms.Label
    Friend WithEvents pnlNome As System.Windows.Forms.Panel
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents lblRiferimento As System.Windows.Forms.Label
    Friend WithEvents txtEan As System.Windows.Forms.TextBox
    Friend WithEvents lblEan As System.Windows.Forms.Label
    Friend WithEvents pnlProduttore As System.Windows.Forms.Panel
    Friend WithEvents cboProduttore As System.Windows.Forms.ComboBox
    Friend WithEvents picAddProduttore As System.Windows.Forms.PictureBox
    Friend WithEvents lblProduttore As System.Windows.Forms.Label
    Friend WithEvents pnlDescrizione As System.Windows.Forms.Panel
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents pnlCategoria As System.Windows.Forms.Panel
    Friend WithEvents lblCategoria As System.Windows.Forms.Label
    Friend WithEvents picAddCategory As System.Windows.Forms.PictureBox
    Friend WithEvents cboCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrezzo As System.Windows.Forms.TextBox
    Friend WithEvents lblPrezzo As System.Windows.Forms.Label
    Friend WithEvents pnlGiacenze As System.Windows.Forms.Panel
    Friend WithEvents cboUm As System.Windows.Forms.ComboBox
    Friend WithEvents lblUm As System.Windows.Forms.Label
    Friend WithEvents lblSconto As System.Windows.Forms.Label
    Friend WithEvents txtSconto As System.Windows.Forms.TextBox
    Friend WithEvents cboAliquota As System.Windows.Forms.ComboBox
    Friend WithEvents lblAliquota As System.Windows.Forms.Label
    Friend WithEvents txtPrezzoIvato As System.Windows.Forms.TextBox
    Friend WithEvents lblPrezzoIvato As System.Windows.Forms.Label
    Friend WithEvents groupDimensioni As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPeso As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProfondita As System.Windows.Forms.TextBox
    Friend WithEvents lblProfondita As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLarghezza As System.Windows.Forms.TextBox
    Friend WithEvents lblLarghezza As System.Windows.Forms.Label
    Friend WithEvents lblcm As System.Windows.Forms.Label
    Friend WithEvents txtAltezza As System.Windows.Forms.TextBox
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents pnlFornitore As System.Windows.Forms.Panel
    Friend WithEvents cboFornitore As System.Windows.Forms.ComboBox
    Friend WithEvents lblFornitore As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_disponibili As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_giacenza As System.Windows.Forms.TextBox
    Friend WithEvents txtCostoAcqIvaEsc As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCostoAcqIvaInc As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CboIvaAcquisto As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtscortaminima As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlscortaminima As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgrProdotti As GridViewStandard
    Friend WithEvents btnCercaProdotti As System.Windows.Forms.Button
    Friend WithEvents cmdSaveProdotti As System.Windows.Forms.Button
    Friend WithEvents CboProdotto As System.Windows.Forms.ComboBox
End Class
