<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGestioneLayout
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
        Me.lblTipoDocumento = New System.Windows.Forms.Label()
        Me.cboTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.lblLayout = New System.Windows.Forms.Label()
        Me.cboLayout = New System.Windows.Forms.ComboBox()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnCopia = New System.Windows.Forms.Button()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblSottoTipo = New System.Windows.Forms.Label()
        Me.cboSottoTipo = New System.Windows.Forms.ComboBox()
        Me.chkPredefinito = New System.Windows.Forms.CheckBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAggiungiElemento = New System.Windows.Forms.Button()
        Me.btnRimuoviElemento = New System.Windows.Forms.Button()
        Me.dgrElementi = New System.Windows.Forms.DataGridView()
        CType(Me.dgrElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTipoDocumento
        '
        Me.lblTipoDocumento.Location = New System.Drawing.Point(2, 12)
        Me.lblTipoDocumento.Name = "lblTipoDocumento"
        Me.lblTipoDocumento.Size = New System.Drawing.Size(88, 17)
        Me.lblTipoDocumento.TabIndex = 20
        Me.lblTipoDocumento.Text = "Documento"
        Me.lblTipoDocumento.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTipoDocumento.UseCompatibleTextRendering = True
        '
        'cboTipoDocumento
        '
        Me.cboTipoDocumento.BackColor = System.Drawing.Color.Yellow
        Me.cboTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDocumento.FormattingEnabled = True
        Me.cboTipoDocumento.Location = New System.Drawing.Point(96, 9)
        Me.cboTipoDocumento.Name = "cboTipoDocumento"
        Me.cboTipoDocumento.Size = New System.Drawing.Size(200, 21)
        Me.cboTipoDocumento.TabIndex = 0
        '
        'lblLayout
        '
        Me.lblLayout.Location = New System.Drawing.Point(310, 12)
        Me.lblLayout.Name = "lblLayout"
        Me.lblLayout.Size = New System.Drawing.Size(78, 17)
        Me.lblLayout.TabIndex = 21
        Me.lblLayout.Text = "Layout"
        Me.lblLayout.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLayout.UseCompatibleTextRendering = True
        '
        'cboLayout
        '
        Me.cboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayout.FormattingEnabled = True
        Me.cboLayout.Location = New System.Drawing.Point(394, 9)
        Me.cboLayout.Name = "cboLayout"
        Me.cboLayout.Size = New System.Drawing.Size(250, 21)
        Me.cboLayout.TabIndex = 1
        '
        'btnNuovo
        '
        Me.btnNuovo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNuovo.Image = My.Resources.Resources.nuovo
        Me.btnNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNuovo.Location = New System.Drawing.Point(660, 7)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnNuovo.Size = New System.Drawing.Size(107, 25)
        Me.btnNuovo.TabIndex = 2
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnCopia
        '
        Me.btnCopia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCopia.Image = My.Resources.Resources.file
        Me.btnCopia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopia.Location = New System.Drawing.Point(770, 7)
        Me.btnCopia.Name = "btnCopia"
        Me.btnCopia.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCopia.Size = New System.Drawing.Size(107, 25)
        Me.btnCopia.TabIndex = 3
        Me.btnCopia.Text = "Copia"
        Me.btnCopia.UseVisualStyleBackColor = True
        '
        'btnElimina
        '
        Me.btnElimina.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnElimina.Image = My.Resources.Resources.cancella
        Me.btnElimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnElimina.Location = New System.Drawing.Point(880, 7)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnElimina.Size = New System.Drawing.Size(107, 25)
        Me.btnElimina.TabIndex = 4
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'lblNome
        '
        Me.lblNome.Location = New System.Drawing.Point(2, 44)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(88, 17)
        Me.lblNome.TabIndex = 22
        Me.lblNome.Text = "Nome"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNome.UseCompatibleTextRendering = True
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(96, 41)
        Me.txtNome.MaxLength = 50
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(200, 20)
        Me.txtNome.TabIndex = 5
        '
        'lblSottoTipo
        '
        Me.lblSottoTipo.Location = New System.Drawing.Point(310, 44)
        Me.lblSottoTipo.Name = "lblSottoTipo"
        Me.lblSottoTipo.Size = New System.Drawing.Size(78, 17)
        Me.lblSottoTipo.TabIndex = 23
        Me.lblSottoTipo.Text = "Sottotipo"
        Me.lblSottoTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSottoTipo.UseCompatibleTextRendering = True
        '
        'cboSottoTipo
        '
        Me.cboSottoTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSottoTipo.FormattingEnabled = True
        Me.cboSottoTipo.Location = New System.Drawing.Point(394, 41)
        Me.cboSottoTipo.Name = "cboSottoTipo"
        Me.cboSottoTipo.Size = New System.Drawing.Size(250, 21)
        Me.cboSottoTipo.TabIndex = 6
        '
        'chkPredefinito
        '
        Me.chkPredefinito.AutoSize = True
        Me.chkPredefinito.Location = New System.Drawing.Point(660, 43)
        Me.chkPredefinito.Name = "chkPredefinito"
        Me.chkPredefinito.Size = New System.Drawing.Size(81, 17)
        Me.chkPredefinito.TabIndex = 7
        Me.chkPredefinito.Text = "Predefinito"
        Me.chkPredefinito.UseVisualStyleBackColor = True
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(2, 70)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(88, 17)
        Me.lblNote.TabIndex = 24
        Me.lblNote.Text = "Note"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNote.UseCompatibleTextRendering = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(96, 67)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(548, 20)
        Me.txtNote.TabIndex = 8
        '
        'btnSalva
        '
        Me.btnSalva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalva.Image = My.Resources.Resources.salva2
        Me.btnSalva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalva.Location = New System.Drawing.Point(880, 65)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnSalva.Size = New System.Drawing.Size(107, 25)
        Me.btnSalva.TabIndex = 9
        Me.btnSalva.Text = "Salva"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(84, 100)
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
        Me.Label3.Location = New System.Drawing.Point(1, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'btnAggiungiElemento
        '
        Me.btnAggiungiElemento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAggiungiElemento.Image = My.Resources.Resources.AddBlue
        Me.btnAggiungiElemento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAggiungiElemento.Location = New System.Drawing.Point(770, 95)
        Me.btnAggiungiElemento.Name = "btnAggiungiElemento"
        Me.btnAggiungiElemento.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAggiungiElemento.Size = New System.Drawing.Size(107, 25)
        Me.btnAggiungiElemento.TabIndex = 10
        Me.btnAggiungiElemento.Text = "Aggiungi"
        Me.btnAggiungiElemento.UseVisualStyleBackColor = True
        '
        'btnRimuoviElemento
        '
        Me.btnRimuoviElemento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRimuoviElemento.Image = My.Resources.Resources.cancella
        Me.btnRimuoviElemento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRimuoviElemento.Location = New System.Drawing.Point(880, 95)
        Me.btnRimuoviElemento.Name = "btnRimuoviElemento"
        Me.btnRimuoviElemento.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnRimuoviElemento.Size = New System.Drawing.Size(107, 25)
        Me.btnRimuoviElemento.TabIndex = 11
        Me.btnRimuoviElemento.Text = "Rimuovi"
        Me.btnRimuoviElemento.UseVisualStyleBackColor = True
        '
        'dgrElementi
        '
        Me.dgrElementi.AllowUserToAddRows = False
        Me.dgrElementi.AllowUserToDeleteRows = False
        Me.dgrElementi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.dgrElementi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgrElementi.BackgroundColor = System.Drawing.Color.White
        Me.dgrElementi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrElementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrElementi.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgrElementi.Location = New System.Drawing.Point(1, 124)
        Me.dgrElementi.MultiSelect = False
        Me.dgrElementi.Name = "dgrElementi"
        Me.dgrElementi.Size = New System.Drawing.Size(996, 490)
        Me.dgrElementi.TabIndex = 12
        '
        'FrmGestioneLayout
        '
        Me.ClientSize = New System.Drawing.Size(998, 616)
        Me.Controls.Add(Me.dgrElementi)
        Me.Controls.Add(Me.btnRimuoviElemento)
        Me.Controls.Add(Me.btnAggiungiElemento)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.chkPredefinito)
        Me.Controls.Add(Me.cboSottoTipo)
        Me.Controls.Add(Me.lblSottoTipo)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnCopia)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.cboLayout)
        Me.Controls.Add(Me.lblLayout)
        Me.Controls.Add(Me.cboTipoDocumento)
        Me.Controls.Add(Me.lblTipoDocumento)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGestioneLayout"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Layout Stampa"
        CType(Me.dgrElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTipoDocumento As Label
    Friend WithEvents cboTipoDocumento As ComboBox
    Friend WithEvents lblLayout As Label
    Friend WithEvents cboLayout As ComboBox
    Friend WithEvents btnNuovo As Button
    Friend WithEvents btnCopia As Button
    Friend WithEvents btnElimina As Button
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lblSottoTipo As Label
    Friend WithEvents cboSottoTipo As ComboBox
    Friend WithEvents chkPredefinito As CheckBox
    Friend WithEvents lblNote As Label
    Friend WithEvents txtNote As TextBox
    Friend WithEvents btnSalva As Button
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAggiungiElemento As Button
    Friend WithEvents btnRimuoviElemento As Button
    Friend WithEvents dgrElementi As DataGridView
End Class
