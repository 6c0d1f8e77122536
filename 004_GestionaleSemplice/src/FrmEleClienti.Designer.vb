<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmEleClienti
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PnlLista = New System.Windows.Forms.Panel()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.GsGrid = New ZalmeLia.ZalmeLia()
        Me.PnlLista.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlLista
        '
        Me.PnlLista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlLista.BackColor = System.Drawing.Color.SkyBlue
        Me.PnlLista.Controls.Add(Me.btn_cerca)
        Me.PnlLista.Controls.Add(Me.cbo_CercaPer)
        Me.PnlLista.Controls.Add(Me.txtCerca)
        Me.PnlLista.Controls.Add(Me.lblRicerca)
        Me.PnlLista.Controls.Add(Me.lblFiltro)
        Me.PnlLista.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlLista.Location = New System.Drawing.Point(1, 12)
        Me.PnlLista.Name = "PnlLista"
        Me.PnlLista.Size = New System.Drawing.Size(854, 35)
        Me.PnlLista.TabIndex = 0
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
        Me.btn_cerca.Location = New System.Drawing.Point(492, 1)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(85, 31)
        Me.btn_cerca.TabIndex = 155
        Me.btn_cerca.Text = "Cerca"
        Me.btn_cerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_cerca.UseVisualStyleBackColor = False
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(75, 7)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 96
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Location = New System.Drawing.Point(209, 7)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(277, 20)
        Me.txtCerca.TabIndex = 0
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(9, 12)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 94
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
        'GsGrid
        '
        Me.GsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GsGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GsGrid.CmdCustomText = "Custom"
        Me.GsGrid.CmdAzioneVisibile = False
        Me.GsGrid.CmdEsportaVisibile = True
        Me.GsGrid.CmdNuovoVisibile = True
        Me.GsGrid.CmdStopVisibile = False
        Me.GsGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.GsGrid.DataSource = Nothing
        Me.GsGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GsGrid.IndexCheckBox = 0
        Me.GsGrid.Loading = False
        Me.GsGrid.Location = New System.Drawing.Point(4, 53)
        Me.GsGrid.Name = "GsGrid"
        Me.GsGrid.NumeroPagina = 1
        Me.GsGrid.PaginazioneVisibile = True
        Me.GsGrid.ProjectName = Nothing
        Me.GsGrid.RecordPerPagina = 50
        Me.GsGrid.RecordTotali = 0L
        Me.GsGrid.SetMaxProgressBar = 100
        Me.GsGrid.Size = New System.Drawing.Size(843, 275)
        Me.GsGrid.TabIndex = 1
        Me.GsGrid.TotalePagine = 0
        Me.GsGrid.ValueProgressBar = 0
        '
        'FrmEleClienti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(850, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.GsGrid)
        Me.Controls.Add(Me.PnlLista)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmEleClienti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clienti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PnlLista.ResumeLayout(False)
        Me.PnlLista.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PnlLista As System.Windows.Forms.Panel
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents cbo_CercaPer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblRicerca As System.Windows.Forms.Label
    Friend WithEvents GsGrid As ZalmeLia.ZalmeLia
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
End Class
