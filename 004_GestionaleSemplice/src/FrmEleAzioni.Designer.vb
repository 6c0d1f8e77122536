<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEleAzioni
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboTipoAzione = New System.Windows.Forms.ComboBox()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtDal = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtAl = New System.Windows.Forms.DateTimePicker()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblCerca = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.optDaEvadere = New System.Windows.Forms.RadioButton()
        Me.optEvase = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlSearchOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchOrder
        '
        Me.pnlSearchOrder.Controls.Add(Me.txtCerca)
        Me.pnlSearchOrder.Controls.Add(Me.lblCerca)
        Me.pnlSearchOrder.Controls.Add(Me.RadioButton1)
        Me.pnlSearchOrder.Controls.Add(Me.optDaEvadere)
        Me.pnlSearchOrder.Controls.Add(Me.optEvase)
        Me.pnlSearchOrder.Controls.Add(Me.Label1)
        Me.pnlSearchOrder.Controls.Add(Me.Label4)
        Me.pnlSearchOrder.Controls.Add(Me.CboTipoAzione)
        Me.pnlSearchOrder.Controls.Add(Me.btn_cerca)
        Me.pnlSearchOrder.Controls.Add(Me.Label5)
        Me.pnlSearchOrder.Controls.Add(Me.dtDal)
        Me.pnlSearchOrder.Controls.Add(Me.Label3)
        Me.pnlSearchOrder.Controls.Add(Me.DtAl)
        Me.pnlSearchOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchOrder.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchOrder.Name = "pnlSearchOrder"
        Me.pnlSearchOrder.Size = New System.Drawing.Size(1360, 68)
        Me.pnlSearchOrder.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(570, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 167
        Me.Label4.Text = "Tipo azione:"
        '
        'CboTipoAzione
        '
        Me.CboTipoAzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTipoAzione.BackColor = System.Drawing.Color.White
        Me.CboTipoAzione.FormattingEnabled = True
        Me.CboTipoAzione.Location = New System.Drawing.Point(641, 35)
        Me.CboTipoAzione.Name = "CboTipoAzione"
        Me.CboTipoAzione.Size = New System.Drawing.Size(168, 21)
        Me.CboTipoAzione.TabIndex = 3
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
        Me.btn_cerca.Location = New System.Drawing.Point(1240, 30)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 8
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(252, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "Data azione dal:"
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
        'lblCerca
        '
        Me.lblCerca.AutoSize = True
        Me.lblCerca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerca.Location = New System.Drawing.Point(322, 42)
        Me.lblCerca.Name = "lblCerca"
        Me.lblCerca.Size = New System.Drawing.Size(38, 13)
        Me.lblCerca.TabIndex = 161
        Me.lblCerca.Text = "Cerca:"
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(369, 36)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(168, 21)
        Me.txtCerca.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(920, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Stato:"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(973, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Tutte"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'optDaEvadere
        '
        Me.optDaEvadere.AutoSize = True
        Me.optDaEvadere.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDaEvadere.Location = New System.Drawing.Point(1039, 12)
        Me.optDaEvadere.Name = "optDaEvadere"
        Me.optDaEvadere.Size = New System.Drawing.Size(80, 17)
        Me.optDaEvadere.TabIndex = 6
        Me.optDaEvadere.Text = "Da evadere"
        Me.optDaEvadere.UseVisualStyleBackColor = True
        '
        'optEvase
        '
        Me.optEvase.AutoSize = True
        Me.optEvase.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEvase.Location = New System.Drawing.Point(1133, 12)
        Me.optEvase.Name = "optEvase"
        Me.optEvase.Size = New System.Drawing.Size(56, 17)
        Me.optEvase.TabIndex = 7
        Me.optEvase.Text = "Evase"
        Me.optEvase.UseVisualStyleBackColor = True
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
        Me.GsGrid.Location = New System.Drawing.Point(-1, 74)
        Me.GsGrid.Name = "GsGrid"
        Me.GsGrid.NumeroPagina = 1
        Me.GsGrid.PaginazioneVisibile = True
        Me.GsGrid.ProjectName = Nothing
        Me.GsGrid.RecordPerPagina = 50
        Me.GsGrid.RecordTotali = 0L
        Me.GsGrid.SetMaxProgressBar = 100
        Me.GsGrid.Size = New System.Drawing.Size(1361, 411)
        Me.GsGrid.TabIndex = 87
        Me.GsGrid.TotalePagine = 0
        Me.GsGrid.ValueProgressBar = 0
        '
        'FrmEleAzioni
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
        Me.Name = "FrmEleAzioni"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Azioni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSearchOrder.ResumeLayout(False)
        Me.pnlSearchOrder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearchOrder As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtDal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DtAl As System.Windows.Forms.DateTimePicker
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CboTipoAzione As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblCerca As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents optDaEvadere As System.Windows.Forms.RadioButton
    Friend WithEvents optEvase As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
