<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMovimenti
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.predefinito = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblCausale = New System.Windows.Forms.Label()
        Me.txtCausale = New System.Windows.Forms.TextBox()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.lblCodice = New System.Windows.Forms.Label()
        Me.lblSegno = New System.Windows.Forms.Label()
        Me.pnlTipologia = New System.Windows.Forms.Panel()
        Me.chkPredefinito = New System.Windows.Forms.CheckBox()
        Me.radDown = New System.Windows.Forms.RadioButton()
        Me.radUp = New System.Windows.Forms.RadioButton()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.dgrLista = New GestionaleSemplice.GridViewStandard()
        Me.pnlTipologia.SuspendLayout()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'predefinito
        '
        Me.predefinito.DataPropertyName = "predefinito"
        Me.predefinito.HeaderText = "predefinito"
        Me.predefinito.Name = "predefinito"
        Me.predefinito.ReadOnly = True
        '
        'lblCausale
        '
        Me.lblCausale.AutoSize = True
        Me.lblCausale.Location = New System.Drawing.Point(29, 51)
        Me.lblCausale.Name = "lblCausale"
        Me.lblCausale.Size = New System.Drawing.Size(45, 13)
        Me.lblCausale.TabIndex = 17
        Me.lblCausale.Text = "Causale"
        '
        'txtCausale
        '
        Me.txtCausale.Location = New System.Drawing.Point(79, 44)
        Me.txtCausale.MaxLength = 100
        Me.txtCausale.Name = "txtCausale"
        Me.txtCausale.Size = New System.Drawing.Size(399, 20)
        Me.txtCausale.TabIndex = 1
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.Yellow
        Me.txtCodice.Location = New System.Drawing.Point(80, 18)
        Me.txtCodice.MaxLength = 10
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(120, 20)
        Me.txtCodice.TabIndex = 0
        '
        'lblCodice
        '
        Me.lblCodice.AutoSize = True
        Me.lblCodice.Location = New System.Drawing.Point(29, 21)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(40, 13)
        Me.lblCodice.TabIndex = 16
        Me.lblCodice.Text = "Codice"
        '
        'lblSegno
        '
        Me.lblSegno.AutoSize = True
        Me.lblSegno.Location = New System.Drawing.Point(24, 89)
        Me.lblSegno.Name = "lblSegno"
        Me.lblSegno.Size = New System.Drawing.Size(50, 13)
        Me.lblSegno.TabIndex = 19
        Me.lblSegno.Text = "Tipologia"
        '
        'pnlTipologia
        '
        Me.pnlTipologia.Controls.Add(Me.chkPredefinito)
        Me.pnlTipologia.Controls.Add(Me.radDown)
        Me.pnlTipologia.Controls.Add(Me.radUp)
        Me.pnlTipologia.Location = New System.Drawing.Point(80, 70)
        Me.pnlTipologia.Name = "pnlTipologia"
        Me.pnlTipologia.Size = New System.Drawing.Size(398, 32)
        Me.pnlTipologia.TabIndex = 2
        '
        'chkPredefinito
        '
        Me.chkPredefinito.AutoSize = True
        Me.chkPredefinito.Location = New System.Drawing.Point(260, 7)
        Me.chkPredefinito.Name = "chkPredefinito"
        Me.chkPredefinito.Size = New System.Drawing.Size(127, 17)
        Me.chkPredefinito.TabIndex = 2
        Me.chkPredefinito.Text = "Predefinito per Carico"
        Me.chkPredefinito.UseVisualStyleBackColor = True
        '
        'radDown
        '
        Me.radDown.AutoSize = True
        Me.radDown.Location = New System.Drawing.Point(88, 6)
        Me.radDown.Name = "radDown"
        Me.radDown.Size = New System.Drawing.Size(61, 17)
        Me.radDown.TabIndex = 1
        Me.radDown.Text = "Scarico"
        Me.radDown.UseVisualStyleBackColor = True
        '
        'radUp
        '
        Me.radUp.AutoSize = True
        Me.radUp.Checked = True
        Me.radUp.Location = New System.Drawing.Point(12, 6)
        Me.radUp.Name = "radUp"
        Me.radUp.Size = New System.Drawing.Size(55, 17)
        Me.radUp.TabIndex = 0
        Me.radUp.TabStop = True
        Me.radUp.Text = "Carico"
        Me.radUp.UseVisualStyleBackColor = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.AutoSize = True
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(85, 147)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(26, 21)
        Me.lbl_numvoci.TabIndex = 117
        Me.lbl_numvoci.Text = "000"
        Me.lbl_numvoci.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(2, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 116
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.Image = Global.GestionaleSemplice.My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(396, 128)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.Image = Global.GestionaleSemplice.My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(506, 128)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 3
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = True
        '
        'dgrLista
        '
        Me.dgrLista.AllowUserToAddRows = False
        Me.dgrLista.AllowUserToDeleteRows = False
        Me.dgrLista.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.dgrLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgrLista.BackgroundColor = System.Drawing.Color.White
        Me.dgrLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrLista.Location = New System.Drawing.Point(2, 168)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(612, 234)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 5
        '
        'FrmMovimenti
        '
        Me.ClientSize = New System.Drawing.Size(621, 407)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.pnlTipologia)
        Me.Controls.Add(Me.lblSegno)
        Me.Controls.Add(Me.lblCausale)
        Me.Controls.Add(Me.txtCausale)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.lblCodice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMovimenti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movimenti"
        Me.pnlTipologia.ResumeLayout(False)
        Me.pnlTipologia.PerformLayout()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCausale As Label
    Friend WithEvents txtCausale As TextBox
    Friend WithEvents txtCodice As TextBox
    Friend WithEvents lblCodice As Label
    Friend WithEvents lblSegno As Label
    Friend WithEvents pnlTipologia As Panel
    Friend WithEvents radDown As RadioButton
    Friend WithEvents radUp As RadioButton
    Friend WithEvents chkPredefinito As CheckBox
    Friend WithEvents CodiceDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents CausaleDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents predefinito As DataGridViewCheckBoxColumn
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents dgrLista As GridViewStandard
    Friend WithEvents cmdSaveIndirizzi As Button
End Class
