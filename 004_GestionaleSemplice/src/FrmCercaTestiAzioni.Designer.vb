<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCercaTestiAzioni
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
    'Può essere modificata in Progettazione Windows Form .  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim dataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.pnl_paging = New System.Windows.Forms.Panel()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.lbl_totpage = New System.Windows.Forms.Label()
        Me.lbl_npage = New System.Windows.Forms.Label()
        Me.Btn_PagePrev = New System.Windows.Forms.Button()
        Me.lbl_pagDi = New System.Windows.Forms.Label()
        Me.Btn_PageNext = New System.Windows.Forms.Button()
        Me.rdbCLienti = New System.Windows.Forms.RadioButton()
        Me.rdbFornitori = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDataDal = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataAl = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgLista = New GestionaleSemplice.GridViewStandard()
        Me.pnl_paging.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.dgLista,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(2, 8)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(87, 14)
        Me.lblRicerca.TabIndex = 125
        Me.lblRicerca.Text = "Evasione dal:"
        '
        'pnl_paging
        '
        Me.pnl_paging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnl_paging.Controls.Add(Me.lblFiltro)
        Me.pnl_paging.Controls.Add(Me.lbl_totpage)
        Me.pnl_paging.Controls.Add(Me.lbl_npage)
        Me.pnl_paging.Controls.Add(Me.Btn_PagePrev)
        Me.pnl_paging.Controls.Add(Me.lbl_pagDi)
        Me.pnl_paging.Controls.Add(Me.Btn_PageNext)
        Me.pnl_paging.Location = New System.Drawing.Point(3, 425)
        Me.pnl_paging.Name = "pnl_paging"
        Me.pnl_paging.Size = New System.Drawing.Size(614, 40)
        Me.pnl_paging.TabIndex = 129
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = true
        Me.lblFiltro.Location = New System.Drawing.Point(9, 16)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(0, 13)
        Me.lblFiltro.TabIndex = 130
        '
        'lbl_totpage
        '
        Me.lbl_totpage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_totpage.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl_totpage.Location = New System.Drawing.Point(305, 16)
        Me.lbl_totpage.Name = "lbl_totpage"
        Me.lbl_totpage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_totpage.TabIndex = 9
        Me.lbl_totpage.Text = "0"
        Me.lbl_totpage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_npage
        '
        Me.lbl_npage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_npage.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl_npage.Location = New System.Drawing.Point(251, 16)
        Me.lbl_npage.Name = "lbl_npage"
        Me.lbl_npage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_npage.TabIndex = 8
        Me.lbl_npage.Text = "1"
        Me.lbl_npage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Btn_PagePrev
        '
        Me.Btn_PagePrev.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Btn_PagePrev.Location = New System.Drawing.Point(209, 10)
        Me.Btn_PagePrev.Name = "Btn_PagePrev"
        Me.Btn_PagePrev.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PagePrev.TabIndex = 0
        Me.Btn_PagePrev.Text = "<"
        Me.Btn_PagePrev.UseVisualStyleBackColor = true
        '
        'lbl_pagDi
        '
        Me.lbl_pagDi.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_pagDi.AutoSize = true
        Me.lbl_pagDi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl_pagDi.Location = New System.Drawing.Point(284, 17)
        Me.lbl_pagDi.Name = "lbl_pagDi"
        Me.lbl_pagDi.Size = New System.Drawing.Size(17, 13)
        Me.lbl_pagDi.TabIndex = 7
        Me.lbl_pagDi.Text = "di"
        '
        'Btn_PageNext
        '
        Me.Btn_PageNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Btn_PageNext.Location = New System.Drawing.Point(349, 10)
        Me.Btn_PageNext.Name = "Btn_PageNext"
        Me.Btn_PageNext.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PageNext.TabIndex = 1
        Me.Btn_PageNext.Text = ">"
        Me.Btn_PageNext.UseVisualStyleBackColor = true
        '
        'rdbCLienti
        '
        Me.rdbCLienti.AutoSize = true
        Me.rdbCLienti.Location = New System.Drawing.Point(6, 1)
        Me.rdbCLienti.Name = "rdbCLienti"
        Me.rdbCLienti.Size = New System.Drawing.Size(53, 17)
        Me.rdbCLienti.TabIndex = 0
        Me.rdbCLienti.TabStop = true
        Me.rdbCLienti.Text = "Clienti"
        Me.rdbCLienti.UseVisualStyleBackColor = true
        '
        'rdbFornitori
        '
        Me.rdbFornitori.AutoSize = true
        Me.rdbFornitori.Location = New System.Drawing.Point(70, 1)
        Me.rdbFornitori.Name = "rdbFornitori"
        Me.rdbFornitori.Size = New System.Drawing.Size(62, 17)
        Me.rdbFornitori.TabIndex = 1
        Me.rdbFornitori.TabStop = true
        Me.rdbFornitori.Text = "Fornitori"
        Me.rdbFornitori.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdbFornitori)
        Me.Panel1.Controls.Add(Me.rdbCLienti)
        Me.Panel1.Location = New System.Drawing.Point(481, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(136, 21)
        Me.Panel1.TabIndex = 130
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(224, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 17)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "al:"
        '
        'dtpDataDal
        '
        Me.dtpDataDal.Checked = false
        Me.dtpDataDal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataDal.Location = New System.Drawing.Point(95, 6)
        Me.dtpDataDal.Name = "dtpDataDal"
        Me.dtpDataDal.ShowCheckBox = true
        Me.dtpDataDal.Size = New System.Drawing.Size(121, 20)
        Me.dtpDataDal.TabIndex = 132
        '
        'dtpDataAl
        '
        Me.dtpDataAl.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataAl.Location = New System.Drawing.Point(257, 6)
        Me.dtpDataAl.Name = "dtpDataAl"
        Me.dtpDataAl.ShowCheckBox = true
        Me.dtpDataAl.Size = New System.Drawing.Size(112, 20)
        Me.dtpDataAl.TabIndex = 133
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(434, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 14)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "verso:"
        '
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = false
        Me.dgLista.AllowUserToDeleteRows = false
        Me.dgLista.AllowUserToResizeRows = false
        dataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.dgLista.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle3
        Me.dgLista.BackgroundColor = System.Drawing.Color.White
        Me.dgLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        dataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        dataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgLista.DefaultCellStyle = dataGridViewCellStyle4
        Me.dgLista.Location = New System.Drawing.Point(3, 32)
        Me.dgLista.MultiSelect = false
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = true
        Me.dgLista.RowHeadersVisible = false
        Me.dgLista.RowTemplate.Height = 15
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(614, 387)
        Me.dgLista.StandardTab = true
        Me.dgLista.TabIndex = 5
        '
        'FrmCercaTestiAzioni
        '
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(619, 468)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDataAl)
        Me.Controls.Add(Me.dtpDataDal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl_paging)
        Me.Controls.Add(Me.lblRicerca)
        Me.Controls.Add(Me.dgLista)
        Me.DoubleBuffered = true
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FrmCercaTestiAzioni"
        Me.ShowIcon = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona testo"
        Me.pnl_paging.ResumeLayout(false)
        Me.pnl_paging.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.dgLista,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents dgLista As GridViewStandard
    Friend WithEvents lblRicerca As Label
    Friend WithEvents pnl_paging As Panel
    Friend WithEvents lbl_totpage As Label
    Friend WithEvents lbl_npage As Label
    Friend WithEvents Btn_PagePrev As Button
    Friend WithEvents lbl_pagDi As Label
    Friend WithEvents Btn_PageNext As Button
    Friend WithEvents lblFiltro As Label
    Friend WithEvents rdbCLienti As RadioButton
    Friend WithEvents rdbFornitori As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpDataDal As DateTimePicker
    Friend WithEvents dtpDataAl As DateTimePicker
    Friend WithEvents Label2 As Label
End Class
