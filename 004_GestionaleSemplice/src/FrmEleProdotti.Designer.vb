<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmEleProdotti
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pnlSearchOrder = New System.Windows.Forms.Panel()
        Me.cbo_Cercatipo = New System.Windows.Forms.ComboBox()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.pnlSearchOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchOrder
        '
        Me.pnlSearchOrder.Controls.Add(Me.cbo_Cercatipo)
        Me.pnlSearchOrder.Controls.Add(Me.cbo_CercaPer)
        Me.pnlSearchOrder.Controls.Add(Me.txtCerca)
        Me.pnlSearchOrder.Controls.Add(Me.lblRicerca)
        Me.pnlSearchOrder.Controls.Add(Me.btn_cerca)
        Me.pnlSearchOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchOrder.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchOrder.Name = "pnlSearchOrder"
        Me.pnlSearchOrder.Size = New System.Drawing.Size(992, 60)
        Me.pnlSearchOrder.TabIndex = 0
        '
        'cbo_Cercatipo
        '
        Me.cbo_Cercatipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Cercatipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Cercatipo.FormattingEnabled = True
        Me.cbo_Cercatipo.Location = New System.Drawing.Point(244, 20)
        Me.cbo_Cercatipo.MaxLength = 10
        Me.cbo_Cercatipo.Name = "cbo_Cercatipo"
        Me.cbo_Cercatipo.Size = New System.Drawing.Size(103, 21)
        Me.cbo_Cercatipo.TabIndex = 149
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(114, 20)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 148
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(351, 20)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(201, 21)
        Me.txtCerca.TabIndex = 147
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(48, 27)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 146
        Me.lblRicerca.Text = "Cerca per"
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
        Me.btn_cerca.Location = New System.Drawing.Point(569, 17)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 145
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'GsGrid
        '
        Me.GsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GsGrid.BackColor = System.Drawing.Color.SkyBlue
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
        Me.GsGrid.Location = New System.Drawing.Point(6, 66)
        Me.GsGrid.Name = "GsGrid"
        Me.GsGrid.NumeroPagina = 1
        Me.GsGrid.PaginazioneVisibile = True
        Me.GsGrid.ProjectName = Nothing
        Me.GsGrid.RecordPerPagina = 50
        Me.GsGrid.RecordTotali = CType(0, Long)
        Me.GsGrid.SetMaxProgressBar = 100
        Me.GsGrid.Size = New System.Drawing.Size(980, 316)
        Me.GsGrid.TabIndex = 83
        Me.GsGrid.TotalePagine = 0
        Me.GsGrid.ValueProgressBar = 0
        '
        'FrmEleProdotti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(992, 387)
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
        Me.Name = "FrmEleProdotti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Prodotti"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSearchOrder.ResumeLayout(False)
        Me.pnlSearchOrder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlSearchOrder As Panel
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
    Friend WithEvents btn_cerca As Button
    Friend WithEvents cbo_Cercatipo As ComboBox
    Friend WithEvents cbo_CercaPer As ComboBox
    Friend WithEvents txtCerca As TextBox
    Friend WithEvents lblRicerca As Label
End Class
