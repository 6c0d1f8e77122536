<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEleDocPassivi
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
        Me.pnlSearchOrder = New System.Windows.Forms.Panel()
        Me.Cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.cbo_Cercatipo = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblCercaDocumento = New System.Windows.Forms.Label()
        Me.lbl_Totale = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkResi = New System.Windows.Forms.CheckBox()
        Me.chkFatture = New System.Windows.Forms.CheckBox()
        Me.txt_numeroFattura = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtDal = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtAl = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.optDaSaldare = New System.Windows.Forms.RadioButton()
        Me.OptSaldato = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.CboContoSpese = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlSearchOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchOrder
        '
        Me.pnlSearchOrder.Controls.Add(Me.Label4)
        Me.pnlSearchOrder.Controls.Add(Me.CboContoSpese)
        Me.pnlSearchOrder.Controls.Add(Me.Cbo_CercaPer)
        Me.pnlSearchOrder.Controls.Add(Me.btn_cerca)
        Me.pnlSearchOrder.Controls.Add(Me.cbo_Cercatipo)
        Me.pnlSearchOrder.Controls.Add(Me.txtCerca)
        Me.pnlSearchOrder.Controls.Add(Me.lblCercaDocumento)
        Me.pnlSearchOrder.Controls.Add(Me.lbl_Totale)
        Me.pnlSearchOrder.Controls.Add(Me.Label7)
        Me.pnlSearchOrder.Controls.Add(Me.Label6)
        Me.pnlSearchOrder.Controls.Add(Me.chkResi)
        Me.pnlSearchOrder.Controls.Add(Me.chkFatture)
        Me.pnlSearchOrder.Controls.Add(Me.txt_numeroFattura)
        Me.pnlSearchOrder.Controls.Add(Me.Label2)
        Me.pnlSearchOrder.Controls.Add(Me.Label5)
        Me.pnlSearchOrder.Controls.Add(Me.dtDal)
        Me.pnlSearchOrder.Controls.Add(Me.Label3)
        Me.pnlSearchOrder.Controls.Add(Me.DtAl)
        Me.pnlSearchOrder.Controls.Add(Me.RadioButton1)
        Me.pnlSearchOrder.Controls.Add(Me.optDaSaldare)
        Me.pnlSearchOrder.Controls.Add(Me.OptSaldato)
        Me.pnlSearchOrder.Controls.Add(Me.Label1)
        Me.pnlSearchOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchOrder.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchOrder.Name = "pnlSearchOrder"
        Me.pnlSearchOrder.Size = New System.Drawing.Size(1360, 91)
        Me.pnlSearchOrder.TabIndex = 1
        '
        'Cbo_CercaPer
        '
        Me.Cbo_CercaPer.BackColor = System.Drawing.Color.White
        Me.Cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_CercaPer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_CercaPer.FormattingEnabled = True
        Me.Cbo_CercaPer.Location = New System.Drawing.Point(371, 65)
        Me.Cbo_CercaPer.Name = "Cbo_CercaPer"
        Me.Cbo_CercaPer.Size = New System.Drawing.Size(124, 21)
        Me.Cbo_CercaPer.TabIndex = 165
        '
        'btn_cerca
        '
        Me.btn_cerca.BackColor = System.Drawing.Color.SteelBlue
        Me.btn_cerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btn_cerca.ForeColor = System.Drawing.Color.White
        Me.btn_cerca.Image = My.Resources.Resources.cerca
        Me.btn_cerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_cerca.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.btn_cerca.Location = New System.Drawing.Point(878, 54)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 164
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'cbo_Cercatipo
        '
        Me.cbo_Cercatipo.BackColor = System.Drawing.Color.White
        Me.cbo_Cercatipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Cercatipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Cercatipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Cercatipo.FormattingEnabled = True
        Me.cbo_Cercatipo.Location = New System.Drawing.Point(501, 65)
        Me.cbo_Cercatipo.MaxLength = 10
        Me.cbo_Cercatipo.Name = "cbo_Cercatipo"
        Me.cbo_Cercatipo.Size = New System.Drawing.Size(103, 21)
        Me.cbo_Cercatipo.TabIndex = 163
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(608, 64)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(201, 21)
        Me.txtCerca.TabIndex = 162
        '
        'lblCercaDocumento
        '
        Me.lblCercaDocumento.AutoSize = True
        Me.lblCercaDocumento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCercaDocumento.Location = New System.Drawing.Point(306, 73)
        Me.lblCercaDocumento.Name = "lblCercaDocumento"
        Me.lblCercaDocumento.Size = New System.Drawing.Size(55, 13)
        Me.lblCercaDocumento.TabIndex = 161
        Me.lblCercaDocumento.Text = "Fornitore:"
        '
        'lbl_Totale
        '
        Me.lbl_Totale.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Totale.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Totale.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_Totale.Location = New System.Drawing.Point(115, 8)
        Me.lbl_Totale.Name = "lbl_Totale"
        Me.lbl_Totale.Size = New System.Drawing.Size(121, 21)
        Me.lbl_Totale.TabIndex = 139
        Me.lbl_Totale.Text = "0000"
        Me.lbl_Totale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Totale.UseCompatibleTextRendering = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Maroon
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 21)
        Me.Label7.TabIndex = 138
        Me.Label7.Text = "Importo da pagare:"
        Me.Label7.UseCompatibleTextRendering = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(873, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 137
        Me.Label6.Text = "Tipo documento:"
        '
        'chkResi
        '
        Me.chkResi.AutoSize = True
        Me.chkResi.Checked = True
        Me.chkResi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResi.Location = New System.Drawing.Point(1042, 8)
        Me.chkResi.Name = "chkResi"
        Me.chkResi.Size = New System.Drawing.Size(102, 17)
        Me.chkResi.TabIndex = 135
        Me.chkResi.Text = "Reso a Fornitori"
        Me.chkResi.UseVisualStyleBackColor = True
        '
        'chkFatture
        '
        Me.chkFatture.AutoSize = True
        Me.chkFatture.Checked = True
        Me.chkFatture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFatture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFatture.Location = New System.Drawing.Point(973, 8)
        Me.chkFatture.Name = "chkFatture"
        Me.chkFatture.Size = New System.Drawing.Size(62, 17)
        Me.chkFatture.TabIndex = 134
        Me.chkFatture.Text = "Fatture"
        Me.chkFatture.UseVisualStyleBackColor = True
        '
        'txt_numeroFattura
        '
        Me.txt_numeroFattura.Location = New System.Drawing.Point(369, 36)
        Me.txt_numeroFattura.MaxLength = 50
        Me.txt_numeroFattura.Name = "txt_numeroFattura"
        Me.txt_numeroFattura.Size = New System.Drawing.Size(168, 22)
        Me.txt_numeroFattura.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(255, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Numero Documento:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(252, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "Data documento dal:"
        '
        'dtDal
        '
        Me.dtDal.Checked = False
        Me.dtDal.Location = New System.Drawing.Point(369, 8)
        Me.dtDal.Name = "dtDal"
        Me.dtDal.ShowCheckBox = True
        Me.dtDal.Size = New System.Drawing.Size(168, 22)
        Me.dtDal.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(616, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Al:"
        '
        'DtAl
        '
        Me.DtAl.Checked = False
        Me.DtAl.Location = New System.Drawing.Point(641, 7)
        Me.DtAl.Name = "DtAl"
        Me.DtAl.ShowCheckBox = True
        Me.DtAl.Size = New System.Drawing.Size(168, 22)
        Me.DtAl.TabIndex = 1
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(973, 34)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Tutti"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'optDaSaldare
        '
        Me.optDaSaldare.AutoSize = True
        Me.optDaSaldare.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDaSaldare.Location = New System.Drawing.Point(1123, 34)
        Me.optDaSaldare.Name = "optDaSaldare"
        Me.optDaSaldare.Size = New System.Drawing.Size(76, 17)
        Me.optDaSaldare.TabIndex = 13
        Me.optDaSaldare.Text = "Da saldare"
        Me.optDaSaldare.UseVisualStyleBackColor = True
        '
        'OptSaldato
        '
        Me.OptSaldato.AutoSize = True
        Me.OptSaldato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSaldato.Location = New System.Drawing.Point(1039, 34)
        Me.OptSaldato.Name = "OptSaldato"
        Me.OptSaldato.Size = New System.Drawing.Size(61, 17)
        Me.OptSaldato.TabIndex = 6
        Me.OptSaldato.Text = "Saldato"
        Me.OptSaldato.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(899, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Pagamento:"
        '
        'GsGrid
        '
        Me.GsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GsGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GsGrid.CmdCustomText = "Custom"
        Me.GsGrid.CmdAzioneVisibile = False
        Me.GsGrid.CmdEsportaVisibile = False
        Me.GsGrid.CmdNuovoVisibile = False
        Me.GsGrid.CmdStopVisibile = False
        Me.GsGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.GsGrid.DataSource = Nothing
        Me.GsGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GsGrid.IndexCheckBox = 0
        Me.GsGrid.Loading = False
        Me.GsGrid.Location = New System.Drawing.Point(-1, 97)
        Me.GsGrid.Name = "GsGrid"
        Me.GsGrid.NumeroPagina = 1
        Me.GsGrid.PaginazioneVisibile = True
        Me.GsGrid.ProjectName = Nothing
        Me.GsGrid.RecordPerPagina = 50
        Me.GsGrid.RecordTotali = 0L
        Me.GsGrid.SetMaxProgressBar = 100
        Me.GsGrid.Size = New System.Drawing.Size(1361, 388)
        Me.GsGrid.TabIndex = 87
        Me.GsGrid.TotalePagine = 0
        Me.GsGrid.ValueProgressBar = 0
        '
        'CboContoSpese
        '
        Me.CboContoSpese.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboContoSpese.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboContoSpese.BackColor = System.Drawing.Color.White
        Me.CboContoSpese.DisplayMember = "nome"
        Me.CboContoSpese.FormattingEnabled = True
        Me.CboContoSpese.Location = New System.Drawing.Point(641, 35)
        Me.CboContoSpese.Name = "CboContoSpese"
        Me.CboContoSpese.Size = New System.Drawing.Size(168, 21)
        Me.CboContoSpese.TabIndex = 166
        Me.CboContoSpese.ValueMember = "idProdotto"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(564, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 167
        Me.Label4.Text = "Conto Spese:"
        '
        'FrmEleDocPassivi
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(1360, 483)
        Me.ControlBox = False
        Me.Controls.Add(Me.GsGrid)
        Me.Controls.Add(Me.pnlSearchOrder)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmEleDocPassivi"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Documenti"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSearchOrder.ResumeLayout(False)
        Me.pnlSearchOrder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearchOrder As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents optDaSaldare As System.Windows.Forms.RadioButton
    Friend WithEvents OptSaldato As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtDal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DtAl As System.Windows.Forms.DateTimePicker
    Friend WithEvents txt_numeroFattura As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkResi As System.Windows.Forms.CheckBox
    Friend WithEvents chkFatture As System.Windows.Forms.CheckBox
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
    Friend WithEvents Cbo_CercaPer As System.Windows.Forms.ComboBox
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents cbo_Cercatipo As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblCercaDocumento As System.Windows.Forms.Label
    Friend WithEvents lbl_Totale As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CboContoSpese As System.Windows.Forms.ComboBox
End Class
