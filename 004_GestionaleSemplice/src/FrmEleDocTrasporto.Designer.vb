<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEleDocTrasporto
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
        Me.CboCliente = New System.Windows.Forms.ComboBox()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.txt_numeroDoc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtDal = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtAl = New System.Windows.Forms.DateTimePicker()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.pnlSearchOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchOrder
        '
        Me.pnlSearchOrder.Controls.Add(Me.Label4)
        Me.pnlSearchOrder.Controls.Add(Me.CboCliente)
        Me.pnlSearchOrder.Controls.Add(Me.btn_cerca)
        Me.pnlSearchOrder.Controls.Add(Me.txt_numeroDoc)
        Me.pnlSearchOrder.Controls.Add(Me.Label2)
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
        Me.Label4.Location = New System.Drawing.Point(593, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 167
        Me.Label4.Text = "Cliente:"
        '
        'CboCliente
        '
        Me.CboCliente.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboCliente.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboCliente.BackColor = System.Drawing.Color.White
        Me.CboCliente.FormattingEnabled = True
        Me.CboCliente.Location = New System.Drawing.Point(641, 35)
        Me.CboCliente.Name = "CboCliente"
        Me.CboCliente.Size = New System.Drawing.Size(260, 21)
        Me.CboCliente.TabIndex = 3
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
        Me.btn_cerca.Location = New System.Drawing.Point(920, 30)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 8
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'txt_numeroDoc
        '
        Me.txt_numeroDoc.Location = New System.Drawing.Point(369, 36)
        Me.txt_numeroDoc.MaxLength = 50
        Me.txt_numeroDoc.Name = "txt_numeroDoc"
        Me.txt_numeroDoc.Size = New System.Drawing.Size(168, 22)
        Me.txt_numeroDoc.TabIndex = 2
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
        'FrmEleDocTrasporto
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
        Me.Name = "FrmEleDocTrasporto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Documenti di trasporto"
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
    Friend WithEvents txt_numeroDoc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CboCliente As System.Windows.Forms.ComboBox
End Class
