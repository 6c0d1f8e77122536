<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCercaProdotti
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.cbo_Cercatipo = New System.Windows.Forms.ComboBox()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.SuspendLayout()
        '
        'btn_cerca
        '
        Me.btn_cerca.BackColor = System.Drawing.Color.SteelBlue
        Me.btn_cerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btn_cerca.ForeColor = System.Drawing.Color.White
        Me.btn_cerca.Image = My.Resources.Resources.cerca
        Me.btn_cerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_cerca.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_cerca.Location = New System.Drawing.Point(528, 9)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 127
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'cbo_Cercatipo
        '
        Me.cbo_Cercatipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Cercatipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_Cercatipo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cbo_Cercatipo.FormattingEnabled = True
        Me.cbo_Cercatipo.Location = New System.Drawing.Point(214, 19)
        Me.cbo_Cercatipo.MaxLength = 10
        Me.cbo_Cercatipo.Name = "cbo_Cercatipo"
        Me.cbo_Cercatipo.Size = New System.Drawing.Size(103, 21)
        Me.cbo_Cercatipo.TabIndex = 129
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(84, 19)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 128
        '
        'txtCerca
        '
        Me.txtCerca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic)
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(321, 19)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(201, 21)
        Me.txtCerca.TabIndex = 126
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblRicerca.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRicerca.Location = New System.Drawing.Point(17, 24)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 130
        Me.lblRicerca.Text = "Cerca per"
        '
        'GsGrid
        '
        Me.GsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GsGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GsGrid.CmdAzioneVisibile = False
        Me.GsGrid.CmdEliminaSelezionatiVisibile = True
        Me.GsGrid.CmdEsportaVisibile = False
        Me.GsGrid.CmdNuovoVisibile = False
        Me.GsGrid.CmdStopVisibile = False
        Me.GsGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.GsGrid.DataSource = Nothing
        Me.GsGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GsGrid.IndexCheckBox = 0
        Me.GsGrid.Loading = False
        Me.GsGrid.Location = New System.Drawing.Point(1, 59)
        Me.GsGrid.Name = "GsGrid"
        Me.GsGrid.NumeroPagina = 1
        Me.GsGrid.PaginazioneVisibile = True
        Me.GsGrid.ProjectName = Nothing
        Me.GsGrid.RecordPerPagina = 50
        Me.GsGrid.RecordTotali = CType(0, Long)
        Me.GsGrid.SetMaxProgressBar = 100
        Me.GsGrid.Size = New System.Drawing.Size(974, 404)
        Me.GsGrid.TabIndex = 131
        Me.GsGrid.TotalePagine = 0
        Me.GsGrid.ValueProgressBar = 0
        '
        'FrmCercaProdotti
        '
        Me.ClientSize = New System.Drawing.Size(980, 468)
        Me.Controls.Add(Me.GsGrid)
        Me.Controls.Add(Me.btn_cerca)
        Me.Controls.Add(Me.cbo_Cercatipo)
        Me.Controls.Add(Me.cbo_CercaPer)
        Me.Controls.Add(Me.txtCerca)
        Me.Controls.Add(Me.lblRicerca)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCercaProdotti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cerca..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents cbo_Cercatipo As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_CercaPer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblRicerca As System.Windows.Forms.Label
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
End Class
