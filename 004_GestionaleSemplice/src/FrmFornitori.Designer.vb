<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmFornitori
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnl_paging = New System.Windows.Forms.Panel()
        Me.lbl_totpage = New System.Windows.Forms.Label()
        Me.lbl_npage = New System.Windows.Forms.Label()
        Me.lbl_pagDi = New System.Windows.Forms.Label()
        Me.Btn_PagePrev = New System.Windows.Forms.Button()
        Me.Btn_PageNext = New System.Windows.Forms.Button()
        Me.pnl_pulsanti = New System.Windows.Forms.Panel()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNuovo = New System.Windows.Forms.Button()
        Me.grmpDettagli = New System.Windows.Forms.GroupBox()
        Me.pnlDettagli = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabAnagrafica = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CboNazione = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.txtfax = New System.Windows.Forms.TextBox()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.txtPec = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtSito = New System.Windows.Forms.TextBox()
        Me.lblTelefono = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblCell = New System.Windows.Forms.Label()
        Me.lblPec = New System.Windows.Forms.Label()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.lblWebsite = New System.Windows.Forms.Label()
        Me.groupIndirizzi = New System.Windows.Forms.GroupBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.dgrIndirizzi = New GestionaleSemplice.GridViewStandard()
        Me.CboComRes = New System.Windows.Forms.ComboBox()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNoteIndirizzoIndirizzi = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoIndirizzi = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtProvIndirizzi = New System.Windows.Forms.TextBox()
        Me.txtCapIndirizzi = New System.Windows.Forms.TextBox()
        Me.chkIndirizzoPredefinito = New System.Windows.Forms.CheckBox()
        Me.pnlNomeCognome = New System.Windows.Forms.Panel()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlDitta = New System.Windows.Forms.Panel()
        Me.lblRagSoc = New System.Windows.Forms.Label()
        Me.txtRagioneSociale = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlIva = New System.Windows.Forms.Panel()
        Me.txtPiva = New System.Windows.Forms.TextBox()
        Me.lblPiva = New System.Windows.Forms.Label()
        Me.pnlCf = New System.Windows.Forms.Panel()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.lblCF = New System.Windows.Forms.Label()
        Me.PnlLista = New System.Windows.Forms.Panel()
        Me.cbo_CercaPer = New System.Windows.Forms.ComboBox()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.lblRicerca = New System.Windows.Forms.Label()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.dgLista = New GestionaleSemplice.GridViewStandard()
        Me.pnl_paging.SuspendLayout()
        Me.pnl_pulsanti.SuspendLayout()
        Me.grmpDettagli.SuspendLayout()
        Me.pnlDettagli.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabAnagrafica.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.groupIndirizzi.SuspendLayout()
        CType(Me.dgrIndirizzi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNomeCognome.SuspendLayout()
        Me.pnlDitta.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlIva.SuspendLayout()
        Me.pnlCf.SuspendLayout()
        Me.PnlLista.SuspendLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl_paging
        '
        Me.pnl_paging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_paging.Controls.Add(Me.lbl_totpage)
        Me.pnl_paging.Controls.Add(Me.lbl_npage)
        Me.pnl_paging.Controls.Add(Me.lbl_pagDi)
        Me.pnl_paging.Controls.Add(Me.Btn_PagePrev)
        Me.pnl_paging.Controls.Add(Me.Btn_PageNext)
        Me.pnl_paging.Location = New System.Drawing.Point(527, 638)
        Me.pnl_paging.Name = "pnl_paging"
        Me.pnl_paging.Size = New System.Drawing.Size(712, 40)
        Me.pnl_paging.TabIndex = 77
        '
        'lbl_totpage
        '
        Me.lbl_totpage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_totpage.Location = New System.Drawing.Point(365, 19)
        Me.lbl_totpage.Name = "lbl_totpage"
        Me.lbl_totpage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_totpage.TabIndex = 16
        Me.lbl_totpage.Text = "0"
        Me.lbl_totpage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_npage
        '
        Me.lbl_npage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_npage.Location = New System.Drawing.Point(311, 19)
        Me.lbl_npage.Name = "lbl_npage"
        Me.lbl_npage.Size = New System.Drawing.Size(34, 14)
        Me.lbl_npage.TabIndex = 15
        Me.lbl_npage.Text = "1"
        Me.lbl_npage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_pagDi
        '
        Me.lbl_pagDi.AutoSize = True
        Me.lbl_pagDi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pagDi.Location = New System.Drawing.Point(344, 20)
        Me.lbl_pagDi.Name = "lbl_pagDi"
        Me.lbl_pagDi.Size = New System.Drawing.Size(17, 13)
        Me.lbl_pagDi.TabIndex = 14
        Me.lbl_pagDi.Text = "di"
        '
        'Btn_PagePrev
        '
        Me.Btn_PagePrev.Location = New System.Drawing.Point(267, 13)
        Me.Btn_PagePrev.Name = "Btn_PagePrev"
        Me.Btn_PagePrev.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PagePrev.TabIndex = 12
        Me.Btn_PagePrev.Text = "<"
        Me.Btn_PagePrev.UseVisualStyleBackColor = True
        '
        'Btn_PageNext
        '
        Me.Btn_PageNext.Location = New System.Drawing.Point(407, 13)
        Me.Btn_PageNext.Name = "Btn_PageNext"
        Me.Btn_PageNext.Size = New System.Drawing.Size(38, 25)
        Me.Btn_PageNext.TabIndex = 13
        Me.Btn_PageNext.Text = ">"
        Me.Btn_PageNext.UseVisualStyleBackColor = True
        '
        'pnl_pulsanti
        '
        Me.pnl_pulsanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl_pulsanti.Controls.Add(Me.cmdDelete)
        Me.pnl_pulsanti.Controls.Add(Me.cmdSave)
        Me.pnl_pulsanti.Controls.Add(Me.cmdNuovo)
        Me.pnl_pulsanti.Location = New System.Drawing.Point(5, 642)
        Me.pnl_pulsanti.Name = "pnl_pulsanti"
        Me.pnl_pulsanti.Size = New System.Drawing.Size(518, 38)
        Me.pnl_pulsanti.TabIndex = 2
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.Color.Black
        Me.cmdDelete.Image = My.Resources.Resources.cancella
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(223, 9)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdDelete.Size = New System.Drawing.Size(144, 25)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "Elimina"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Image = My.Resources.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(369, 9)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(144, 25)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdNuovo
        '
        Me.cmdNuovo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdNuovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuovo.ForeColor = System.Drawing.Color.Black
        Me.cmdNuovo.Image = My.Resources.Resources.AddBlue
        Me.cmdNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNuovo.Location = New System.Drawing.Point(6, 11)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdNuovo.Size = New System.Drawing.Size(124, 24)
        Me.cmdNuovo.TabIndex = 2
        Me.cmdNuovo.Text = "Nuovo"
        Me.cmdNuovo.UseVisualStyleBackColor = True
        '
        'grmpDettagli
        '
        Me.grmpDettagli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grmpDettagli.Controls.Add(Me.pnlDettagli)
        Me.grmpDettagli.Controls.Add(Me.PnlLista)
        Me.grmpDettagli.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grmpDettagli.ForeColor = System.Drawing.Color.Black
        Me.grmpDettagli.Location = New System.Drawing.Point(5, 15)
        Me.grmpDettagli.Name = "grmpDettagli"
        Me.grmpDettagli.Size = New System.Drawing.Size(1207, 635)
        Me.grmpDettagli.TabIndex = 0
        Me.grmpDettagli.TabStop = False
        Me.grmpDettagli.Text = "Gestione Fornitori"
        '
        'pnlDettagli
        '
        Me.pnlDettagli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlDettagli.Controls.Add(Me.TabControl)
        Me.pnlDettagli.Location = New System.Drawing.Point(6, 19)
        Me.pnlDettagli.Name = "pnlDettagli"
        Me.pnlDettagli.Size = New System.Drawing.Size(513, 609)
        Me.pnlDettagli.TabIndex = 3
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.TabAnagrafica)
        Me.TabControl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(3, 1)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(508, 604)
        Me.TabControl.TabIndex = 0
        '
        'TabAnagrafica
        '
        Me.TabAnagrafica.AutoScroll = True
        Me.TabAnagrafica.Controls.Add(Me.Panel1)
        Me.TabAnagrafica.Controls.Add(Me.Panel12)
        Me.TabAnagrafica.Controls.Add(Me.txtTelefono)
        Me.TabAnagrafica.Controls.Add(Me.txtfax)
        Me.TabAnagrafica.Controls.Add(Me.txtCell)
        Me.TabAnagrafica.Controls.Add(Me.txtPec)
        Me.TabAnagrafica.Controls.Add(Me.txtEmail)
        Me.TabAnagrafica.Controls.Add(Me.txtSito)
        Me.TabAnagrafica.Controls.Add(Me.lblTelefono)
        Me.TabAnagrafica.Controls.Add(Me.lblFax)
        Me.TabAnagrafica.Controls.Add(Me.lblCell)
        Me.TabAnagrafica.Controls.Add(Me.lblPec)
        Me.TabAnagrafica.Controls.Add(Me.lblMail)
        Me.TabAnagrafica.Controls.Add(Me.lblWebsite)
        Me.TabAnagrafica.Controls.Add(Me.groupIndirizzi)
        Me.TabAnagrafica.Controls.Add(Me.pnlNomeCognome)
        Me.TabAnagrafica.Controls.Add(Me.pnlDitta)
        Me.TabAnagrafica.Controls.Add(Me.Panel6)
        Me.TabAnagrafica.Location = New System.Drawing.Point(4, 22)
        Me.TabAnagrafica.Name = "TabAnagrafica"
        Me.TabAnagrafica.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAnagrafica.Size = New System.Drawing.Size(500, 578)
        Me.TabAnagrafica.TabIndex = 0
        Me.TabAnagrafica.Text = "Anagrafica"
        Me.TabAnagrafica.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CboNazione)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Location = New System.Drawing.Point(10, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(468, 26)
        Me.Panel1.TabIndex = 101
        '
        'CboNazione
        '
        Me.CboNazione.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboNazione.FormattingEnabled = True
        Me.CboNazione.Items.AddRange(New Object() {"Sig.", "Sig.ra", "Dott.", "Dott.ssa", "Ing.", "Rag.", "Geom.", "Avv."})
        Me.CboNazione.Location = New System.Drawing.Point(61, 2)
        Me.CboNazione.MaxLength = 10
        Me.CboNazione.Name = "CboNazione"
        Me.CboNazione.Size = New System.Drawing.Size(236, 21)
        Me.CboNazione.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Nazione"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 13)
        Me.Label13.TabIndex = 4
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.txtNote)
        Me.Panel12.Controls.Add(Me.lblNote)
        Me.Panel12.Location = New System.Drawing.Point(7, 390)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(458, 102)
        Me.Panel12.TabIndex = 100
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(55, 12)
        Me.txtNote.MaxLength = 512
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(397, 76)
        Me.txtNote.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(3, 12)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(30, 13)
        Me.lblNote.TabIndex = 61
        Me.lblNote.Text = "Note"
        '
        'txtTelefono
        '
        Me.txtTelefono.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(61, 309)
        Me.txtTelefono.MaxLength = 31
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(173, 21)
        Me.txtTelefono.TabIndex = 1
        '
        'txtfax
        '
        Me.txtfax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfax.Location = New System.Drawing.Point(276, 308)
        Me.txtfax.MaxLength = 31
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(191, 21)
        Me.txtfax.TabIndex = 2
        '
        'txtCell
        '
        Me.txtCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCell.Location = New System.Drawing.Point(62, 335)
        Me.txtCell.MaxLength = 31
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(172, 21)
        Me.txtCell.TabIndex = 3
        '
        'txtPec
        '
        Me.txtPec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPec.Location = New System.Drawing.Point(275, 338)
        Me.txtPec.MaxLength = 128
        Me.txtPec.Name = "txtPec"
        Me.txtPec.Size = New System.Drawing.Size(192, 21)
        Me.txtPec.TabIndex = 4
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(62, 361)
        Me.txtEmail.MaxLength = 128
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(172, 21)
        Me.txtEmail.TabIndex = 5
        '
        'txtSito
        '
        Me.txtSito.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSito.Location = New System.Drawing.Point(275, 365)
        Me.txtSito.MaxLength = 128
        Me.txtSito.Name = "txtSito"
        Me.txtSito.Size = New System.Drawing.Size(192, 21)
        Me.txtSito.TabIndex = 9
        '
        'lblTelefono
        '
        Me.lblTelefono.AutoSize = True
        Me.lblTelefono.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelefono.Location = New System.Drawing.Point(22, 312)
        Me.lblTelefono.Name = "lblTelefono"
        Me.lblTelefono.Size = New System.Drawing.Size(25, 13)
        Me.lblTelefono.TabIndex = 99
        Me.lblTelefono.Text = "Tel."
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFax.Location = New System.Drawing.Point(247, 309)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(25, 13)
        Me.lblFax.TabIndex = 98
        Me.lblFax.Text = "Fax"
        '
        'lblCell
        '
        Me.lblCell.AutoSize = True
        Me.lblCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCell.Location = New System.Drawing.Point(18, 339)
        Me.lblCell.Name = "lblCell"
        Me.lblCell.Size = New System.Drawing.Size(28, 13)
        Me.lblCell.TabIndex = 96
        Me.lblCell.Text = "Cell."
        '
        'lblPec
        '
        Me.lblPec.AutoSize = True
        Me.lblPec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPec.Location = New System.Drawing.Point(246, 344)
        Me.lblPec.Name = "lblPec"
        Me.lblPec.Size = New System.Drawing.Size(26, 13)
        Me.lblPec.TabIndex = 94
        Me.lblPec.Text = "PEC"
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(17, 369)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(31, 13)
        Me.lblMail.TabIndex = 92
        Me.lblMail.Text = "email"
        '
        'lblWebsite
        '
        Me.lblWebsite.AutoSize = True
        Me.lblWebsite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebsite.Location = New System.Drawing.Point(244, 373)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.Size = New System.Drawing.Size(25, 13)
        Me.lblWebsite.TabIndex = 90
        Me.lblWebsite.Text = "Sito"
        '
        'groupIndirizzi
        '
        Me.groupIndirizzi.Controls.Add(Me.btnAnnulla)
        Me.groupIndirizzi.Controls.Add(Me.dgrIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.CboComRes)
        Me.groupIndirizzi.Controls.Add(Me.cmdSaveIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.Label6)
        Me.groupIndirizzi.Controls.Add(Me.txtNoteIndirizzoIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.txtIndirizzoIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.Label7)
        Me.groupIndirizzi.Controls.Add(Me.Label8)
        Me.groupIndirizzi.Controls.Add(Me.Label9)
        Me.groupIndirizzi.Controls.Add(Me.Label10)
        Me.groupIndirizzi.Controls.Add(Me.txtProvIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.txtCapIndirizzi)
        Me.groupIndirizzi.Controls.Add(Me.chkIndirizzoPredefinito)
        Me.groupIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupIndirizzi.Location = New System.Drawing.Point(8, 106)
        Me.groupIndirizzi.Name = "groupIndirizzi"
        Me.groupIndirizzi.Size = New System.Drawing.Size(470, 194)
        Me.groupIndirizzi.TabIndex = 0
        Me.groupIndirizzi.TabStop = False
        Me.groupIndirizzi.Text = "Indirizzi"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(223, 90)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 93
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'dgrIndirizzi
        '
        Me.dgrIndirizzi.AllowUserToAddRows = False
        Me.dgrIndirizzi.AllowUserToDeleteRows = False
        Me.dgrIndirizzi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgrIndirizzi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgrIndirizzi.BackgroundColor = System.Drawing.Color.White
        Me.dgrIndirizzi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrIndirizzi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrIndirizzi.Location = New System.Drawing.Point(5, 114)
        Me.dgrIndirizzi.MultiSelect = False
        Me.dgrIndirizzi.Name = "dgrIndirizzi"
        Me.dgrIndirizzi.ReadOnly = True
        Me.dgrIndirizzi.RowHeadersVisible = False
        Me.dgrIndirizzi.RowTemplate.Height = 15
        Me.dgrIndirizzi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrIndirizzi.Size = New System.Drawing.Size(460, 73)
        Me.dgrIndirizzi.StandardTab = True
        Me.dgrIndirizzi.TabIndex = 91
        '
        'CboComRes
        '
        Me.CboComRes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboComRes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboComRes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboComRes.FormattingEnabled = True
        Me.CboComRes.Location = New System.Drawing.Point(65, 36)
        Me.CboComRes.Name = "CboComRes"
        Me.CboComRes.Size = New System.Drawing.Size(156, 21)
        Me.CboComRes.TabIndex = 5
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(336, 90)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(124, 25)
        Me.cmdSaveIndirizzi.TabIndex = 11
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(25, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Note"
        '
        'txtNoteIndirizzoIndirizzi
        '
        Me.txtNoteIndirizzoIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoteIndirizzoIndirizzi.Location = New System.Drawing.Point(64, 60)
        Me.txtNoteIndirizzoIndirizzi.MaxLength = 255
        Me.txtNoteIndirizzoIndirizzi.Multiline = True
        Me.txtNoteIndirizzoIndirizzi.Name = "txtNoteIndirizzoIndirizzi"
        Me.txtNoteIndirizzoIndirizzi.Size = New System.Drawing.Size(296, 24)
        Me.txtNoteIndirizzoIndirizzi.TabIndex = 9
        '
        'txtIndirizzoIndirizzi
        '
        Me.txtIndirizzoIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzoIndirizzi.Location = New System.Drawing.Point(65, 12)
        Me.txtIndirizzoIndirizzi.MaxLength = 160
        Me.txtIndirizzoIndirizzi.Name = "txtIndirizzoIndirizzi"
        Me.txtIndirizzoIndirizzi.Size = New System.Drawing.Size(390, 21)
        Me.txtIndirizzoIndirizzi.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Indirizzo"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(253, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "CAP"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(26, 39)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "Città"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(377, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Prov."
        '
        'txtProvIndirizzi
        '
        Me.txtProvIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvIndirizzi.Location = New System.Drawing.Point(419, 36)
        Me.txtProvIndirizzi.MaxLength = 2
        Me.txtProvIndirizzi.Name = "txtProvIndirizzi"
        Me.txtProvIndirizzi.Size = New System.Drawing.Size(36, 21)
        Me.txtProvIndirizzi.TabIndex = 8
        '
        'txtCapIndirizzi
        '
        Me.txtCapIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCapIndirizzi.Location = New System.Drawing.Point(289, 36)
        Me.txtCapIndirizzi.MaxLength = 5
        Me.txtCapIndirizzi.Name = "txtCapIndirizzi"
        Me.txtCapIndirizzi.Size = New System.Drawing.Size(70, 21)
        Me.txtCapIndirizzi.TabIndex = 6
        '
        'chkIndirizzoPredefinito
        '
        Me.chkIndirizzoPredefinito.AutoSize = True
        Me.chkIndirizzoPredefinito.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndirizzoPredefinito.Location = New System.Drawing.Point(373, 67)
        Me.chkIndirizzoPredefinito.Name = "chkIndirizzoPredefinito"
        Me.chkIndirizzoPredefinito.Size = New System.Drawing.Size(78, 17)
        Me.chkIndirizzoPredefinito.TabIndex = 10
        Me.chkIndirizzoPredefinito.Text = "Predefinito"
        Me.chkIndirizzoPredefinito.UseVisualStyleBackColor = True
        '
        'pnlNomeCognome
        '
        Me.pnlNomeCognome.Controls.Add(Me.txtCognome)
        Me.pnlNomeCognome.Controls.Add(Me.Label1)
        Me.pnlNomeCognome.Controls.Add(Me.txtNome)
        Me.pnlNomeCognome.Controls.Add(Me.Label2)
        Me.pnlNomeCognome.Location = New System.Drawing.Point(18, 497)
        Me.pnlNomeCognome.Name = "pnlNomeCognome"
        Me.pnlNomeCognome.Size = New System.Drawing.Size(468, 27)
        Me.pnlNomeCognome.TabIndex = 10
        Me.pnlNomeCognome.Visible = False
        '
        'txtCognome
        '
        Me.txtCognome.BackColor = System.Drawing.Color.White
        Me.txtCognome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCognome.Location = New System.Drawing.Point(295, 3)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(167, 21)
        Me.txtCognome.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(62, 3)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(159, 21)
        Me.txtNome.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(228, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Cognome"
        '
        'pnlDitta
        '
        Me.pnlDitta.Controls.Add(Me.lblRagSoc)
        Me.pnlDitta.Controls.Add(Me.txtRagioneSociale)
        Me.pnlDitta.Location = New System.Drawing.Point(8, 6)
        Me.pnlDitta.Name = "pnlDitta"
        Me.pnlDitta.Size = New System.Drawing.Size(468, 27)
        Me.pnlDitta.TabIndex = 0
        '
        'lblRagSoc
        '
        Me.lblRagSoc.AutoSize = True
        Me.lblRagSoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRagSoc.Location = New System.Drawing.Point(3, 7)
        Me.lblRagSoc.Name = "lblRagSoc"
        Me.lblRagSoc.Size = New System.Drawing.Size(54, 13)
        Me.lblRagSoc.TabIndex = 41
        Me.lblRagSoc.Text = "Rag. Soc."
        '
        'txtRagioneSociale
        '
        Me.txtRagioneSociale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRagioneSociale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtRagioneSociale.BackColor = System.Drawing.Color.Yellow
        Me.txtRagioneSociale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRagioneSociale.Location = New System.Drawing.Point(62, 3)
        Me.txtRagioneSociale.MaxLength = 127
        Me.txtRagioneSociale.Name = "txtRagioneSociale"
        Me.txtRagioneSociale.Size = New System.Drawing.Size(400, 21)
        Me.txtRagioneSociale.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel6.Location = New System.Drawing.Point(8, 37)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(468, 39)
        Me.Panel6.TabIndex = 2
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlIva)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCf)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(5, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(460, 36)
        Me.FlowLayoutPanel2.TabIndex = 44
        '
        'pnlIva
        '
        Me.pnlIva.Controls.Add(Me.txtPiva)
        Me.pnlIva.Controls.Add(Me.lblPiva)
        Me.pnlIva.Location = New System.Drawing.Point(3, 3)
        Me.pnlIva.Name = "pnlIva"
        Me.pnlIva.Size = New System.Drawing.Size(226, 29)
        Me.pnlIva.TabIndex = 45
        '
        'txtPiva
        '
        Me.txtPiva.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPiva.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtPiva.BackColor = System.Drawing.Color.Yellow
        Me.txtPiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPiva.Location = New System.Drawing.Point(54, 3)
        Me.txtPiva.MaxLength = 11
        Me.txtPiva.Name = "txtPiva"
        Me.txtPiva.Size = New System.Drawing.Size(159, 21)
        Me.txtPiva.TabIndex = 0
        '
        'lblPiva
        '
        Me.lblPiva.AutoSize = True
        Me.lblPiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPiva.Location = New System.Drawing.Point(10, 9)
        Me.lblPiva.Name = "lblPiva"
        Me.lblPiva.Size = New System.Drawing.Size(37, 13)
        Me.lblPiva.TabIndex = 41
        Me.lblPiva.Text = "P. IVA"
        '
        'pnlCf
        '
        Me.pnlCf.Controls.Add(Me.txtCodiceFiscale)
        Me.pnlCf.Controls.Add(Me.lblCF)
        Me.pnlCf.Location = New System.Drawing.Point(235, 3)
        Me.pnlCf.Name = "pnlCf"
        Me.pnlCf.Size = New System.Drawing.Size(222, 31)
        Me.pnlCf.TabIndex = 46
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(55, 3)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(167, 21)
        Me.txtCodiceFiscale.TabIndex = 0
        '
        'lblCF
        '
        Me.lblCF.AutoSize = True
        Me.lblCF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCF.Location = New System.Drawing.Point(30, 11)
        Me.lblCF.Name = "lblCF"
        Me.lblCF.Size = New System.Drawing.Size(20, 13)
        Me.lblCF.TabIndex = 43
        Me.lblCF.Text = "CF"
        '
        'PnlLista
        '
        Me.PnlLista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlLista.Controls.Add(Me.cbo_CercaPer)
        Me.PnlLista.Controls.Add(Me.txtCerca)
        Me.PnlLista.Controls.Add(Me.lblRicerca)
        Me.PnlLista.Controls.Add(Me.lblFiltro)
        Me.PnlLista.Controls.Add(Me.dgLista)
        Me.PnlLista.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlLista.Location = New System.Drawing.Point(524, 19)
        Me.PnlLista.Name = "PnlLista"
        Me.PnlLista.Size = New System.Drawing.Size(677, 608)
        Me.PnlLista.TabIndex = 2
        '
        'cbo_CercaPer
        '
        Me.cbo_CercaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CercaPer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_CercaPer.FormattingEnabled = True
        Me.cbo_CercaPer.Location = New System.Drawing.Point(70, 3)
        Me.cbo_CercaPer.MaxLength = 10
        Me.cbo_CercaPer.Name = "cbo_CercaPer"
        Me.cbo_CercaPer.Size = New System.Drawing.Size(128, 21)
        Me.cbo_CercaPer.TabIndex = 100
        '
        'txtCerca
        '
        Me.txtCerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCerca.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtCerca.Location = New System.Drawing.Point(204, 2)
        Me.txtCerca.MaxLength = 200
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(281, 21)
        Me.txtCerca.TabIndex = 99
        '
        'lblRicerca
        '
        Me.lblRicerca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRicerca.Location = New System.Drawing.Point(4, 8)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(75, 14)
        Me.lblRicerca.TabIndex = 98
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
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = False
        Me.dgLista.AllowUserToDeleteRows = False
        Me.dgLista.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.dgLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgLista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLista.BackgroundColor = System.Drawing.Color.White
        Me.dgLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLista.Location = New System.Drawing.Point(3, 28)
        Me.dgLista.MultiSelect = False
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = True
        Me.dgLista.RowHeadersVisible = False
        Me.dgLista.RowTemplate.Height = 15
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(671, 574)
        Me.dgLista.StandardTab = True
        Me.dgLista.TabIndex = 81
        '
        'FrmFornitori
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1217, 686)
        Me.ControlBox = False
        Me.Controls.Add(Me.grmpDettagli)
        Me.Controls.Add(Me.pnl_paging)
        Me.Controls.Add(Me.pnl_pulsanti)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmFornitori"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Fornitori"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnl_paging.ResumeLayout(False)
        Me.pnl_paging.PerformLayout()
        Me.pnl_pulsanti.ResumeLayout(False)
        Me.grmpDettagli.ResumeLayout(False)
        Me.pnlDettagli.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabAnagrafica.ResumeLayout(False)
        Me.TabAnagrafica.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.groupIndirizzi.ResumeLayout(False)
        Me.groupIndirizzi.PerformLayout()
        CType(Me.dgrIndirizzi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNomeCognome.ResumeLayout(False)
        Me.pnlNomeCognome.PerformLayout()
        Me.pnlDitta.ResumeLayout(False)
        Me.pnlDitta.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.pnlIva.ResumeLayout(False)
        Me.pnlIva.PerformLayout()
        Me.pnlCf.ResumeLayout(False)
        Me.pnlCf.PerformLayout()
        Me.PnlLista.ResumeLayout(False)
        Me.PnlLista.PerformLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grmpDettagli As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDettagli As System.Windows.Forms.Panel
    Friend WithEvents PnlLista As System.Windows.Forms.Panel
    Friend WithEvents pnl_pulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnl_paging As System.Windows.Forms.Panel
    Friend WithEvents dgLista As GestionaleSemplice.GridViewStandard
    Friend WithEvents cmdNuovo As System.Windows.Forms.Button
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabAnagrafica As System.Windows.Forms.TabPage
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents txtPec As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtSito As System.Windows.Forms.TextBox
    Friend WithEvents lblTelefono As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblCell As System.Windows.Forms.Label
    Friend WithEvents lblPec As System.Windows.Forms.Label
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents lblWebsite As System.Windows.Forms.Label
    Friend WithEvents groupIndirizzi As System.Windows.Forms.GroupBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents dgrIndirizzi As GestionaleSemplice.GridViewStandard
    Friend WithEvents CboComRes As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSaveIndirizzi As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNoteIndirizzoIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtProvIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents txtCapIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents chkIndirizzoPredefinito As System.Windows.Forms.CheckBox
    Friend WithEvents pnlNomeCognome As System.Windows.Forms.Panel
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlDitta As System.Windows.Forms.Panel
    Friend WithEvents lblRagSoc As System.Windows.Forms.Label
    Friend WithEvents txtRagioneSociale As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlIva As System.Windows.Forms.Panel
    Friend WithEvents txtPiva As System.Windows.Forms.TextBox
    Friend WithEvents lblPiva As System.Windows.Forms.Label
    Friend WithEvents pnlCf As System.Windows.Forms.Panel
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents lblCF As System.Windows.Forms.Label
    Friend WithEvents lbl_totpage As System.Windows.Forms.Label
    Friend WithEvents lbl_npage As System.Windows.Forms.Label
    Friend WithEvents lbl_pagDi As System.Windows.Forms.Label
    Friend WithEvents Btn_PagePrev As System.Windows.Forms.Button
    Friend WithEvents Btn_PageNext As System.Windows.Forms.Button
    Friend WithEvents cbo_CercaPer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCerca As System.Windows.Forms.TextBox
    Friend WithEvents lblRicerca As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CboNazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
