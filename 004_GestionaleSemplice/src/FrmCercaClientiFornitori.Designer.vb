<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCercaClientiFornitori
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.pnl_paging = New System.Windows.Forms.Panel()
        Me.lklDeseleziona = New System.Windows.Forms.LinkLabel()
        Me.lklSeleziona = New System.Windows.Forms.LinkLabel()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.lbl_totpage = New System.Windows.Forms.Label()
        Me.lbl_npage = New System.Windows.Forms.Label()
        Me.Btn_PagePrev = New System.Windows.Forms.Button()
        Me.lbl_pagDi = New System.Windows.Forms.Label()
        Me.Btn_PageNext = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdbFornitori = New System.Windows.Forms.RadioButton()
        Me.rdbCLienti = New System.Windows.Forms.RadioButton()
        Me.dgLista = New GridViewStandard()
        Me.pnl_paging.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(68, 5)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 127
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(202, 5)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(293, 21)
        Me.txtCerca.TabIndex = 126
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(2, 8)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 125
        Me.lblRicerca.Text = "Cerca per"
        '
        'pnl_paging
        '
        Me.pnl_paging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_paging.Controls.Add(Me.lklDeseleziona)
        Me.pnl_paging.Controls.Add(Me.lklSeleziona)
        Me.pnl_paging.Controls.Add(Me.btnAnnulla)
        Me.pnl_paging.Controls.Add(Me.btnConferma)
        Me.pnl_paging.Controls.Add(Me.lblFiltro)
        Me.pnl_paging.Controls.Add(Me.lbl_totpage)
        Me.pnl_paging.Controls.Add(Me.lbl_npage)
        Me.pnl_paging.Controls.Add(Me.Btn_PagePrev)
        Me.pnl_paging.Controls.Add(Me.lbl_pagDi)
        Me.pnl_paging.Controls.Add(Me.Btn_PageNext)
        Me.pnl_paging.Location = New System.Drawing.Point(3, 425)
        Me.pnl_paging.Name = "pnl_paging"
        Me.pnl_paging.Size = New System.Drawing.Size(701, 40)
        Me.pnl_paging.TabIndex = 129
        '
        'lklDeseleziona
        '
        Me.lklDeseleziona.AutoSize = True
        Me.lklDeseleziona.Location = New System.Drawing.Point(92, 16)
        Me.lklDeseleziona.Name = "lklDeseleziona"
        Me.lklDeseleziona.Size = New System.Drawing.Size(89, 13)
        Me.lklDeseleziona.TabIndex = 134
        Me.lklDeseleziona.TabStop = True
        Me.lklDeseleziona.Text = "Deseleziona Tutti"
        '
        'lklSeleziona
        '
        Me.lklSeleziona.AutoSize = True
        Me.lklSeleziona.Location = New System.Drawing.Point(9, 16)
        Me.lklSeleziona.Name = "lklSeleziona"
        Me.lklSeleziona.Size = New System.Drawing.Size(77, 13)
        Me.lklSeleziona.TabIndex = 133
        Me.lklSeleziona.TabStop = True
        Me.lklSeleziona.Text = "Seleziona Tutti"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Location = New System.Drawing.Point(540, 11)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.TabIndex = 132
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnConferma
        '
        Me.btnConferma.Location = New System.Drawing.Point(621, 11)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(75, 23)
        Me.btnConferma.TabIndex = 131
        Me.btnConferma.Text = "Conferma"
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(9, 16)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(0, 13)
        Me.lblFiltro.TabIndex = 130
        '
        'lbl_totpage
        '
        Me.lbl_totpage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_totpage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_totpage.Location = New System.Drawing.Point(348, 16)
        Me.lbl_totpage.Name = "lbl_totpage"
        Me.lbl_totpage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_totpage.TabIndex = 9
        Me.lbl_totpage.Text = "0"
        Me.lbl_totpage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_npage
        '
        Me.lbl_npage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_npage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_npage.Location = New System.Drawing.Point(294, 16)
        Me.lbl_npage.Name = "lbl_npage"
        Me.lbl_npage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_npage.TabIndex = 8
        Me.lbl_npage.Text = "1"
        Me.lbl_npage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Btn_PagePrev
        '
        Me.Btn_PagePrev.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Btn_PagePrev.Location = New System.Drawing.Point(252, 10)
        Me.Btn_PagePrev.Name = "Btn_PagePrev"
        Me.Btn_PagePrev.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PagePrev.TabIndex = 0
        Me.Btn_PagePrev.Text = "<"
        Me.Btn_PagePrev.UseVisualStyleBackColor = True
        '
        'lbl_pagDi
        '
        Me.lbl_pagDi.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_pagDi.AutoSize = True
        Me.lbl_pagDi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pagDi.Location = New System.Drawing.Point(327, 17)
        Me.lbl_pagDi.Name = "lbl_pagDi"
        Me.lbl_pagDi.Size = New System.Drawing.Size(17, 13)
        Me.lbl_pagDi.TabIndex = 7
        Me.lbl_pagDi.Text = "di"
        '
        'Btn_PageNext
        '
        Me.Btn_PageNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Btn_PageNext.Location = New System.Drawing.Point(392, 10)
        Me.Btn_PageNext.Name = "Btn_PageNext"
        Me.Btn_PageNext.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PageNext.TabIndex = 1
        Me.Btn_PageNext.Text = ">"
        Me.Btn_PageNext.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdbFornitori)
        Me.Panel1.Controls.Add(Me.rdbCLienti)
        Me.Panel1.Location = New System.Drawing.Point(501, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(202, 21)
        Me.Panel1.TabIndex = 130
        '
        'rdbFornitori
        '
        Me.rdbFornitori.AutoSize = True
        Me.rdbFornitori.Location = New System.Drawing.Point(70, 1)
        Me.rdbFornitori.Name = "rdbFornitori"
        Me.rdbFornitori.Size = New System.Drawing.Size(62, 17)
        Me.rdbFornitori.TabIndex = 1
        Me.rdbFornitori.TabStop = True
        Me.rdbFornitori.Text = "Fornitori"
        Me.rdbFornitori.UseVisualStyleBackColor = True
        '
        'rdbCLienti
        '
        Me.rdbCLienti.AutoSize = True
        Me.rdbCLienti.Location = New System.Drawing.Point(6, 1)
        Me.rdbCLienti.Name = "rdbCLienti"
        Me.rdbCLienti.Size = New System.Drawing.Size(53, 17)
        Me.rdbCLienti.TabIndex = 0
        Me.rdbCLienti.TabStop = True
        Me.rdbCLienti.Text = "Clienti"
        Me.rdbCLienti.UseVisualStyleBackColor = True
        '
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = False
        Me.dgLista.AllowUserToDeleteRows = False
        Me.dgLista.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgLista.BackgroundColor = System.Drawing.Color.White
        Me.dgLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgLista.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgLista.Location = New System.Drawing.Point(3, 32)
        Me.dgLista.MultiSelect = False
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = True
        Me.dgLista.RowHeadersVisible = False
        Me.dgLista.RowTemplate.Height = 15
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(701, 387)
        Me.dgLista.StandardTab = True
        Me.dgLista.TabIndex = 5
        '
        'FrmCercaClientiFornitori
        '
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(707, 468)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl_paging)
        Me.Controls.Add(Me.cbo_CercaPer)
        Me.Controls.Add(Me.txtCerca)
        Me.Controls.Add(Me.lblRicerca)
        Me.Controls.Add(Me.dgLista)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCercaClientiFornitori"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona Destinatari"
        Me.pnl_paging.ResumeLayout(False)
        Me.pnl_paging.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents dgLista As GridViewStandard
    Friend WithEvents cbo_CercaPer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblRicerca As System.Windows.Forms.Label
    Friend WithEvents pnl_paging As System.Windows.Forms.Panel
    Friend WithEvents lbl_totpage As System.Windows.Forms.Label
    Friend WithEvents lbl_npage As System.Windows.Forms.Label
    Friend WithEvents Btn_PagePrev As System.Windows.Forms.Button
    Friend WithEvents lbl_pagDi As System.Windows.Forms.Label
    Friend WithEvents Btn_PageNext As System.Windows.Forms.Button
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdbFornitori As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCLienti As System.Windows.Forms.RadioButton
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnConferma As System.Windows.Forms.Button
    Friend WithEvents lklDeseleziona As System.Windows.Forms.LinkLabel
    Friend WithEvents lklSeleziona As System.Windows.Forms.LinkLabel
    Private btnEsci As System.Windows.Forms.Button
End Class
