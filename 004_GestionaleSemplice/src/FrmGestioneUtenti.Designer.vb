<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGestioneUtenti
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PredefinitoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblUtente = New System.Windows.Forms.Label()
        Me.txtUtente = New System.Windows.Forms.TextBox()
        Me.chkAttivo = New System.Windows.Forms.CheckBox()
        Me.lblNewPwd = New System.Windows.Forms.Label()
        Me.txtNewPwd = New System.Windows.Forms.TextBox()
        Me.lblAttivo = New System.Windows.Forms.Label()
        Me.PredefinitoDataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PredefinitoDataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtConfermaPwd = New System.Windows.Forms.TextBox()
        Me.dgrLista = New GridViewStandard()
        Me.lblOldPwd = New System.Windows.Forms.Label()
        Me.txtOldPwd = New System.Windows.Forms.TextBox()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PredefinitoDataGridViewCheckBoxColumn
        '
        Me.PredefinitoDataGridViewCheckBoxColumn.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn.HeaderText = "Predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn.Name = "PredefinitoDataGridViewCheckBoxColumn"
        Me.PredefinitoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'lblUtente
        '
        Me.lblUtente.Location = New System.Drawing.Point(82, 9)
        Me.lblUtente.Name = "lblUtente"
        Me.lblUtente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtente.Size = New System.Drawing.Size(50, 20)
        Me.lblUtente.TabIndex = 16
        Me.lblUtente.Text = "Utente"
        Me.lblUtente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUtente.UseCompatibleTextRendering = True
        '
        'txtUtente
        '
        Me.txtUtente.BackColor = System.Drawing.Color.Yellow
        Me.txtUtente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUtente.Location = New System.Drawing.Point(138, 10)
        Me.txtUtente.MaxLength = 50
        Me.txtUtente.Name = "txtUtente"
        Me.txtUtente.Size = New System.Drawing.Size(217, 20)
        Me.txtUtente.TabIndex = 0
        '
        'chkAttivo
        '
        Me.chkAttivo.AutoSize = True
        Me.chkAttivo.Location = New System.Drawing.Point(139, 85)
        Me.chkAttivo.Name = "chkAttivo"
        Me.chkAttivo.Size = New System.Drawing.Size(15, 14)
        Me.chkAttivo.TabIndex = 3
        Me.chkAttivo.UseVisualStyleBackColor = True
        '
        'lblNewPwd
        '
        Me.lblNewPwd.Location = New System.Drawing.Point(30, 34)
        Me.lblNewPwd.Name = "lblNewPwd"
        Me.lblNewPwd.Size = New System.Drawing.Size(102, 20)
        Me.lblNewPwd.TabIndex = 18
        Me.lblNewPwd.Text = "Password"
        Me.lblNewPwd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNewPwd.UseCompatibleTextRendering = True
        '
        'txtNewPwd
        '
        Me.txtNewPwd.BackColor = System.Drawing.Color.Yellow
        Me.txtNewPwd.Location = New System.Drawing.Point(138, 35)
        Me.txtNewPwd.MaxLength = 50
        Me.txtNewPwd.Name = "txtNewPwd"
        Me.txtNewPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd.Size = New System.Drawing.Size(217, 20)
        Me.txtNewPwd.TabIndex = 1
        '
        'lblAttivo
        '
        Me.lblAttivo.Location = New System.Drawing.Point(72, 82)
        Me.lblAttivo.Name = "lblAttivo"
        Me.lblAttivo.Size = New System.Drawing.Size(60, 18)
        Me.lblAttivo.TabIndex = 19
        Me.lblAttivo.Text = "Attivo"
        Me.lblAttivo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAttivo.UseCompatibleTextRendering = True
        '
        'PredefinitoDataGridViewCheckBoxColumn1
        '
        Me.PredefinitoDataGridViewCheckBoxColumn1.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn1.HeaderText = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn1.Name = "PredefinitoDataGridViewCheckBoxColumn1"
        '
        'PredefinitoDataGridViewCheckBoxColumn2
        '
        Me.PredefinitoDataGridViewCheckBoxColumn2.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn2.HeaderText = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn2.Name = "PredefinitoDataGridViewCheckBoxColumn2"
        Me.PredefinitoDataGridViewCheckBoxColumn2.ReadOnly = True
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveIndirizzi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveIndirizzi.ForeColor = System.Drawing.Color.White
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(248, 152)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 5
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(139, 152)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 6
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(5, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.AutoSize = True
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(88, 159)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(26, 21)
        Me.lbl_numvoci.TabIndex = 112
        Me.lbl_numvoci.Text = "000"
        Me.lbl_numvoci.UseCompatibleTextRendering = True
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.Name = "IdTipoPagamentoDataGridViewTextBoxColumn"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn
        '
        Me.NomeDataGridViewTextBoxColumn.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn.HeaderText = "Nome"
        Me.NomeDataGridViewTextBoxColumn.Name = "NomeDataGridViewTextBoxColumn"
        Me.NomeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescrizioneDataGridViewTextBoxColumn
        '
        Me.DescrizioneDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescrizioneDataGridViewTextBoxColumn.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn.HeaderText = "Descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn.Name = "DescrizioneDataGridViewTextBoxColumn"
        Me.DescrizioneDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn1
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.Name = "IdTipoPagamentoDataGridViewTextBoxColumn1"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn1
        '
        Me.NomeDataGridViewTextBoxColumn1.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn1.HeaderText = "nome"
        Me.NomeDataGridViewTextBoxColumn1.Name = "NomeDataGridViewTextBoxColumn1"
        '
        'DescrizioneDataGridViewTextBoxColumn1
        '
        Me.DescrizioneDataGridViewTextBoxColumn1.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn1.HeaderText = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn1.Name = "DescrizioneDataGridViewTextBoxColumn1"
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn2
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.Name = "IdTipoPagamentoDataGridViewTextBoxColumn2"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn2
        '
        Me.NomeDataGridViewTextBoxColumn2.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn2.HeaderText = "nome"
        Me.NomeDataGridViewTextBoxColumn2.Name = "NomeDataGridViewTextBoxColumn2"
        Me.NomeDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DescrizioneDataGridViewTextBoxColumn2
        '
        Me.DescrizioneDataGridViewTextBoxColumn2.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn2.HeaderText = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn2.Name = "DescrizioneDataGridViewTextBoxColumn2"
        Me.DescrizioneDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 20)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "Conferma Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.UseCompatibleTextRendering = True
        '
        'txtConfermaPwd
        '
        Me.txtConfermaPwd.BackColor = System.Drawing.Color.Yellow
        Me.txtConfermaPwd.Location = New System.Drawing.Point(138, 60)
        Me.txtConfermaPwd.MaxLength = 50
        Me.txtConfermaPwd.Name = "txtConfermaPwd"
        Me.txtConfermaPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfermaPwd.Size = New System.Drawing.Size(217, 20)
        Me.txtConfermaPwd.TabIndex = 2
        '
        'dgrLista
        '
        Me.dgrLista.AllowUserToAddRows = False
        Me.dgrLista.AllowUserToDeleteRows = False
        Me.dgrLista.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgrLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgrLista.BackgroundColor = System.Drawing.Color.White
        Me.dgrLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrLista.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgrLista.Location = New System.Drawing.Point(3, 183)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(352, 193)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 7
        '
        'lblOldPwd
        '
        Me.lblOldPwd.Location = New System.Drawing.Point(30, 106)
        Me.lblOldPwd.Name = "lblOldPwd"
        Me.lblOldPwd.Size = New System.Drawing.Size(103, 20)
        Me.lblOldPwd.TabIndex = 116
        Me.lblOldPwd.Text = "Vecchia Password"
        Me.lblOldPwd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOldPwd.UseCompatibleTextRendering = True
        Me.lblOldPwd.Visible = False
        '
        'txtOldPwd
        '
        Me.txtOldPwd.BackColor = System.Drawing.Color.Yellow
        Me.txtOldPwd.Location = New System.Drawing.Point(139, 107)
        Me.txtOldPwd.MaxLength = 50
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPwd.Size = New System.Drawing.Size(216, 20)
        Me.txtOldPwd.TabIndex = 4
        Me.txtOldPwd.Visible = False
        '
        'FrmGestioneUtenti
        '
        Me.ClientSize = New System.Drawing.Size(357, 383)
        Me.Controls.Add(Me.lblOldPwd)
        Me.Controls.Add(Me.txtOldPwd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtConfermaPwd)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.lblAttivo)
        Me.Controls.Add(Me.lblNewPwd)
        Me.Controls.Add(Me.txtNewPwd)
        Me.Controls.Add(Me.lblUtente)
        Me.Controls.Add(Me.txtUtente)
        Me.Controls.Add(Me.chkAttivo)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGestioneUtenti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Utenti"
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents lblUtente As Label
    Friend WithEvents txtUtente As TextBox
    Friend WithEvents chkAttivo As CheckBox
    Friend WithEvents lblNewPwd As Label
    Friend WithEvents txtNewPwd As TextBox
    Friend WithEvents lblAttivo As Label
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents dgrLista As GridViewStandard
    Friend WithEvents cmdSaveIndirizzi As Button
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtConfermaPwd As TextBox
    Friend WithEvents lblOldPwd As Label
    Friend WithEvents txtOldPwd As TextBox
End Class
