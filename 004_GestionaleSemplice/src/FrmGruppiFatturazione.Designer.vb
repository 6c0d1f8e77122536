<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGruppiFatturazione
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblImponibile = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblTotaleFattura = New System.Windows.Forms.Label()
        Me.txtTotaleFattura = New System.Windows.Forms.TextBox()
        Me.txtTotaleImponibile = New System.Windows.Forms.TextBox()
        Me.txtTotaleIva = New System.Windows.Forms.TextBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.CboProdotto = New System.Windows.Forms.ComboBox()
        Me.txtQta = New System.Windows.Forms.TextBox()
        Me.txtSconto = New System.Windows.Forms.TextBox()
        Me.cboIva = New System.Windows.Forms.ComboBox()
        Me.txtPrezzo = New System.Windows.Forms.TextBox()
        Me.txt_Imponibile = New System.Windows.Forms.TextBox()
        Me.txt_Lordo = New System.Windows.Forms.TextBox()
        Me.dgrListaProdotti = New GridViewStandard()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgrListaGruppi = New GridViewStandard()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNomeGruppo = New System.Windows.Forms.TextBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgrListaProdotti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgrListaGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Image = Global.GestionaleSemplice.My.Resources.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(738, 434)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 31)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Inserisci"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblImponibile
        '
        Me.lblImponibile.AutoSize = True
        Me.lblImponibile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImponibile.Location = New System.Drawing.Point(225, 384)
        Me.lblImponibile.Name = "lblImponibile"
        Me.lblImponibile.Size = New System.Drawing.Size(64, 13)
        Me.lblImponibile.TabIndex = 16
        Me.lblImponibile.Text = "Imponibile"
        '
        'lblIva
        '
        Me.lblIva.AutoSize = True
        Me.lblIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIva.Location = New System.Drawing.Point(416, 384)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(27, 13)
        Me.lblIva.TabIndex = 17
        Me.lblIva.Text = "IVA"
        '
        'lblTotaleFattura
        '
        Me.lblTotaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotaleFattura.Location = New System.Drawing.Point(569, 384)
        Me.lblTotaleFattura.Name = "lblTotaleFattura"
        Me.lblTotaleFattura.Size = New System.Drawing.Size(143, 15)
        Me.lblTotaleFattura.TabIndex = 18
        Me.lblTotaleFattura.Text = "Totale Gruppo"
        Me.lblTotaleFattura.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotaleFattura
        '
        Me.txtTotaleFattura.Enabled = False
        Me.txtTotaleFattura.Location = New System.Drawing.Point(718, 380)
        Me.txtTotaleFattura.Name = "txtTotaleFattura"
        Me.txtTotaleFattura.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleFattura.TabIndex = 21
        Me.txtTotaleFattura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotaleImponibile
        '
        Me.txtTotaleImponibile.Enabled = False
        Me.txtTotaleImponibile.Location = New System.Drawing.Point(294, 380)
        Me.txtTotaleImponibile.Name = "txtTotaleImponibile"
        Me.txtTotaleImponibile.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleImponibile.TabIndex = 22
        Me.txtTotaleImponibile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotaleIva
        '
        Me.txtTotaleIva.Enabled = False
        Me.txtTotaleIva.Location = New System.Drawing.Point(445, 380)
        Me.txtTotaleIva.Name = "txtTotaleIva"
        Me.txtTotaleIva.Size = New System.Drawing.Size(110, 20)
        Me.txtTotaleIva.TabIndex = 24
        Me.txtTotaleIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnChiudi
        '
        Me.btnChiudi.BackColor = System.Drawing.Color.SteelBlue
        Me.btnChiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.White
        Me.btnChiudi.Location = New System.Drawing.Point(661, 434)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 30
        Me.btnChiudi.Text = "Chiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveIndirizzi.ForeColor = System.Drawing.Color.White
        Me.cmdSaveIndirizzi.Image = Global.GestionaleSemplice.My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(715, 143)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(114, 25)
        Me.cmdSaveIndirizzi.TabIndex = 99
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = False
        '
        'CboProdotto
        '
        Me.CboProdotto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboProdotto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboProdotto.BackColor = System.Drawing.Color.Yellow
        Me.CboProdotto.DisplayMember = "nome"
        Me.CboProdotto.FormattingEnabled = True
        Me.CboProdotto.Location = New System.Drawing.Point(-3, 145)
        Me.CboProdotto.Name = "CboProdotto"
        Me.CboProdotto.Size = New System.Drawing.Size(270, 21)
        Me.CboProdotto.TabIndex = 94
        Me.CboProdotto.ValueMember = "idProdotto"
        '
        'txtQta
        '
        Me.txtQta.BackColor = System.Drawing.Color.Yellow
        Me.txtQta.Location = New System.Drawing.Point(271, 146)
        Me.txtQta.Name = "txtQta"
        Me.txtQta.Size = New System.Drawing.Size(50, 20)
        Me.txtQta.TabIndex = 95
        Me.txtQta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSconto
        '
        Me.txtSconto.Location = New System.Drawing.Point(413, 146)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(45, 20)
        Me.txtSconto.TabIndex = 97
        Me.txtSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboIva
        '
        Me.cboIva.BackColor = System.Drawing.Color.Yellow
        Me.cboIva.DisplayMember = "idProduttore"
        Me.cboIva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIva.FormattingEnabled = True
        Me.cboIva.Location = New System.Drawing.Point(462, 146)
        Me.cboIva.Name = "cboIva"
        Me.cboIva.Size = New System.Drawing.Size(98, 21)
        Me.cboIva.TabIndex = 98
        Me.cboIva.ValueMember = "idProduttore"
        '
        'txtPrezzo
        '
        Me.txtPrezzo.BackColor = System.Drawing.Color.Yellow
        Me.txtPrezzo.Location = New System.Drawing.Point(325, 146)
        Me.txtPrezzo.Name = "txtPrezzo"
        Me.txtPrezzo.Size = New System.Drawing.Size(85, 20)
        Me.txtPrezzo.TabIndex = 96
        Me.txtPrezzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Imponibile
        '
        Me.txt_Imponibile.Location = New System.Drawing.Point(563, 146)
        Me.txt_Imponibile.Name = "txt_Imponibile"
        Me.txt_Imponibile.ReadOnly = True
        Me.txt_Imponibile.Size = New System.Drawing.Size(76, 20)
        Me.txt_Imponibile.TabIndex = 99
        Me.txt_Imponibile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Lordo
        '
        Me.txt_Lordo.Location = New System.Drawing.Point(641, 146)
        Me.txt_Lordo.Name = "txt_Lordo"
        Me.txt_Lordo.ReadOnly = True
        Me.txt_Lordo.Size = New System.Drawing.Size(73, 20)
        Me.txt_Lordo.TabIndex = 100
        Me.txt_Lordo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgrListaProdotti
        '
        Me.dgrListaProdotti.AllowUserToAddRows = False
        Me.dgrListaProdotti.AllowUserToDeleteRows = False
        Me.dgrListaProdotti.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.dgrListaProdotti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgrListaProdotti.BackgroundColor = System.Drawing.Color.White
        Me.dgrListaProdotti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrListaProdotti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrListaProdotti.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgrListaProdotti.Location = New System.Drawing.Point(-4, 171)
        Me.dgrListaProdotti.MultiSelect = False
        Me.dgrListaProdotti.Name = "dgrListaProdotti"
        Me.dgrListaProdotti.ReadOnly = True
        Me.dgrListaProdotti.RowHeadersVisible = False
        Me.dgrListaProdotti.RowTemplate.Height = 15
        Me.dgrListaProdotti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrListaProdotti.Size = New System.Drawing.Size(832, 198)
        Me.dgrListaProdotti.StandardTab = True
        Me.dgrListaProdotti.TabIndex = 93
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.AutoSize = True
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(84, 4)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(26, 21)
        Me.lbl_numvoci.TabIndex = 119
        Me.lbl_numvoci.Text = "000"
        Me.lbl_numvoci.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(-1, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'dgrListaGruppi
        '
        Me.dgrListaGruppi.AllowUserToAddRows = False
        Me.dgrListaGruppi.AllowUserToDeleteRows = False
        Me.dgrListaGruppi.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.dgrListaGruppi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgrListaGruppi.BackgroundColor = System.Drawing.Color.White
        Me.dgrListaGruppi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrListaGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrListaGruppi.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgrListaGruppi.Location = New System.Drawing.Point(-3, 26)
        Me.dgrListaGruppi.MultiSelect = False
        Me.dgrListaGruppi.Name = "dgrListaGruppi"
        Me.dgrListaGruppi.ReadOnly = True
        Me.dgrListaGruppi.RowHeadersVisible = False
        Me.dgrListaGruppi.RowTemplate.Height = 15
        Me.dgrListaGruppi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrListaGruppi.Size = New System.Drawing.Size(432, 110)
        Me.dgrListaGruppi.StandardTab = True
        Me.dgrListaGruppi.TabIndex = 116
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.Location = New System.Drawing.Point(447, 25)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(75, 17)
        Me.lblNome.TabIndex = 117
        Me.lblNome.Text = "Nome Gruppo"
        Me.lblNome.UseCompatibleTextRendering = True
        '
        'txtNomeGruppo
        '
        Me.txtNomeGruppo.BackColor = System.Drawing.Color.Yellow
        Me.txtNomeGruppo.Location = New System.Drawing.Point(527, 22)
        Me.txtNomeGruppo.MaxLength = 100
        Me.txtNomeGruppo.Name = "txtNomeGruppo"
        Me.txtNomeGruppo.Size = New System.Drawing.Size(285, 20)
        Me.txtNomeGruppo.TabIndex = 113
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Image = Global.GestionaleSemplice.My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(566, 434)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(90, 31)
        Me.btnAnnulla.TabIndex = 115
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'FrmGruppiFatturazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 466)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.dgrListaGruppi)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.txtNomeGruppo)
        Me.Controls.Add(Me.txt_Lordo)
        Me.Controls.Add(Me.txt_Imponibile)
        Me.Controls.Add(Me.txtPrezzo)
        Me.Controls.Add(Me.cboIva)
        Me.Controls.Add(Me.txtSconto)
        Me.Controls.Add(Me.txtQta)
        Me.Controls.Add(Me.CboProdotto)
        Me.Controls.Add(Me.dgrListaProdotti)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.txtTotaleIva)
        Me.Controls.Add(Me.txtTotaleImponibile)
        Me.Controls.Add(Me.txtTotaleFattura)
        Me.Controls.Add(Me.lblTotaleFattura)
        Me.Controls.Add(Me.lblIva)
        Me.Controls.Add(Me.lblImponibile)
        Me.Controls.Add(Me.cmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGruppiFatturazione"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gruppi Fatturazione"
        CType(Me.dgrListaProdotti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgrListaGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblImponibile As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblTotaleFattura As System.Windows.Forms.Label
    Friend WithEvents txtTotaleFattura As System.Windows.Forms.TextBox
    Friend WithEvents txtTotaleImponibile As System.Windows.Forms.TextBox
    Friend WithEvents txtTotaleIva As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dgrListaProdotti As GridViewStandard
    Friend WithEvents cmdSaveIndirizzi As System.Windows.Forms.Button
    Friend WithEvents CboProdotto As System.Windows.Forms.ComboBox
    Friend WithEvents txtQta As System.Windows.Forms.TextBox
    Friend WithEvents txtSconto As System.Windows.Forms.TextBox
    Friend WithEvents cboIva As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrezzo As System.Windows.Forms.TextBox
    Friend WithEvents txt_Imponibile As System.Windows.Forms.TextBox
    Friend WithEvents txt_Lordo As System.Windows.Forms.TextBox
    Friend WithEvents lbl_numvoci As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgrListaGruppi As GridViewStandard
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNomeGruppo As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
