<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmComuni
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblCerca = New System.Windows.Forms.Label()
        Me.txtCerca = New System.Windows.Forms.TextBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblCap = New System.Windows.Forms.Label()
        Me.txtCap = New System.Windows.Forms.TextBox()
        Me.lblCodCatastale = New System.Windows.Forms.Label()
        Me.txtCodCatastale = New System.Windows.Forms.TextBox()
        Me.lblNazione = New System.Windows.Forms.Label()
        Me.cboNazione = New System.Windows.Forms.ComboBox()
        Me.lblProvincia = New System.Windows.Forms.Label()
        Me.cboProvincia = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAttivo = New System.Windows.Forms.CheckBox()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.dgrLista = New GestionaleSemplice.GridViewStandard()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCerca
        '
        Me.lblCerca.Location = New System.Drawing.Point(2, 12)
        Me.lblCerca.Name = "lblCerca"
        Me.lblCerca.Size = New System.Drawing.Size(78, 17)
        Me.lblCerca.TabIndex = 21
        Me.lblCerca.Text = "Cerca"
        Me.lblCerca.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCerca.UseCompatibleTextRendering = True
        '
        'txtCerca
        '
        Me.txtCerca.Location = New System.Drawing.Point(86, 9)
        Me.txtCerca.MaxLength = 100
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.Size = New System.Drawing.Size(300, 20)
        Me.txtCerca.TabIndex = 0
        '
        'btnCerca
        '
        Me.btnCerca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCerca.Image = My.Resources.Resources.cerca
        Me.btnCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerca.Location = New System.Drawing.Point(392, 7)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCerca.Size = New System.Drawing.Size(107, 25)
        Me.btnCerca.TabIndex = 1
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'lblNome
        '
        Me.lblNome.Location = New System.Drawing.Point(2, 44)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(78, 17)
        Me.lblNome.TabIndex = 22
        Me.lblNome.Text = "Nome"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNome.UseCompatibleTextRendering = True
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(86, 41)
        Me.txtNome.MaxLength = 100
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(500, 20)
        Me.txtNome.TabIndex = 2
        '
        'lblCap
        '
        Me.lblCap.Location = New System.Drawing.Point(2, 70)
        Me.lblCap.Name = "lblCap"
        Me.lblCap.Size = New System.Drawing.Size(78, 17)
        Me.lblCap.TabIndex = 23
        Me.lblCap.Text = "CAP"
        Me.lblCap.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCap.UseCompatibleTextRendering = True
        '
        'txtCap
        '
        Me.txtCap.Location = New System.Drawing.Point(86, 67)
        Me.txtCap.MaxLength = 50
        Me.txtCap.Name = "txtCap"
        Me.txtCap.Size = New System.Drawing.Size(80, 20)
        Me.txtCap.TabIndex = 3
        '
        'lblCodCatastale
        '
        Me.lblCodCatastale.Location = New System.Drawing.Point(180, 70)
        Me.lblCodCatastale.Name = "lblCodCatastale"
        Me.lblCodCatastale.Size = New System.Drawing.Size(90, 17)
        Me.lblCodCatastale.TabIndex = 24
        Me.lblCodCatastale.Text = "Cod. Catastale"
        Me.lblCodCatastale.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCodCatastale.UseCompatibleTextRendering = True
        '
        'txtCodCatastale
        '
        Me.txtCodCatastale.Location = New System.Drawing.Point(276, 67)
        Me.txtCodCatastale.MaxLength = 4
        Me.txtCodCatastale.Name = "txtCodCatastale"
        Me.txtCodCatastale.Size = New System.Drawing.Size(50, 20)
        Me.txtCodCatastale.TabIndex = 4
        '
        'lblNazione
        '
        Me.lblNazione.Location = New System.Drawing.Point(2, 96)
        Me.lblNazione.Name = "lblNazione"
        Me.lblNazione.Size = New System.Drawing.Size(78, 17)
        Me.lblNazione.TabIndex = 25
        Me.lblNazione.Text = "Nazione"
        Me.lblNazione.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNazione.UseCompatibleTextRendering = True
        '
        'cboNazione
        '
        Me.cboNazione.BackColor = System.Drawing.Color.Yellow
        Me.cboNazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNazione.FormattingEnabled = True
        Me.cboNazione.Location = New System.Drawing.Point(86, 93)
        Me.cboNazione.Name = "cboNazione"
        Me.cboNazione.Size = New System.Drawing.Size(250, 21)
        Me.cboNazione.TabIndex = 5
        '
        'lblProvincia
        '
        Me.lblProvincia.Location = New System.Drawing.Point(2, 122)
        Me.lblProvincia.Name = "lblProvincia"
        Me.lblProvincia.Size = New System.Drawing.Size(78, 17)
        Me.lblProvincia.TabIndex = 26
        Me.lblProvincia.Text = "Provincia"
        Me.lblProvincia.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblProvincia.UseCompatibleTextRendering = True
        '
        'cboProvincia
        '
        Me.cboProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvincia.FormattingEnabled = True
        Me.cboProvincia.Location = New System.Drawing.Point(86, 119)
        Me.cboProvincia.Name = "cboProvincia"
        Me.cboProvincia.Size = New System.Drawing.Size(400, 21)
        Me.cboProvincia.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 17)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Attivo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.UseCompatibleTextRendering = True
        '
        'chkAttivo
        '
        Me.chkAttivo.AutoSize = True
        Me.chkAttivo.Location = New System.Drawing.Point(86, 149)
        Me.chkAttivo.Name = "chkAttivo"
        Me.chkAttivo.Size = New System.Drawing.Size(15, 14)
        Me.chkAttivo.TabIndex = 7
        Me.chkAttivo.UseVisualStyleBackColor = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(84, 176)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(55, 21)
        Me.lbl_numvoci.TabIndex = 119
        Me.lbl_numvoci.Text = "000"
        Me.lbl_numvoci.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(1, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(449, 171)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 9
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(559, 171)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 8
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = True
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
        Me.dgrLista.Location = New System.Drawing.Point(1, 204)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(662, 300)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 10
        '
        'FrmComuni
        '
        Me.ClientSize = New System.Drawing.Size(664, 506)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkAttivo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboProvincia)
        Me.Controls.Add(Me.lblProvincia)
        Me.Controls.Add(Me.cboNazione)
        Me.Controls.Add(Me.lblNazione)
        Me.Controls.Add(Me.txtCodCatastale)
        Me.Controls.Add(Me.lblCodCatastale)
        Me.Controls.Add(Me.txtCap)
        Me.Controls.Add(Me.lblCap)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.btnCerca)
        Me.Controls.Add(Me.txtCerca)
        Me.Controls.Add(Me.lblCerca)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmComuni"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comuni"
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCerca As Label
    Friend WithEvents txtCerca As TextBox
    Friend WithEvents btnCerca As Button
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lblCap As Label
    Friend WithEvents txtCap As TextBox
    Friend WithEvents lblCodCatastale As Label
    Friend WithEvents txtCodCatastale As TextBox
    Friend WithEvents lblNazione As Label
    Friend WithEvents cboNazione As ComboBox
    Friend WithEvents lblProvincia As Label
    Friend WithEvents cboProvincia As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkAttivo As CheckBox
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents cmdSaveIndirizzi As Button
    Friend WithEvents dgrLista As GridViewStandard
End Class
