<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmListini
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
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.txtPercentuale = New System.Windows.Forms.TextBox()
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
        'lblNome
        '
        Me.lblNome.Location = New System.Drawing.Point(2, 12)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(78, 17)
        Me.lblNome.TabIndex = 10
        Me.lblNome.Text = "Descrizione"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNome.UseCompatibleTextRendering = True
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(86, 9)
        Me.txtNome.MaxLength = 150
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(500, 20)
        Me.txtNome.TabIndex = 0
        '
        'lblPercentuale
        '
        Me.lblPercentuale.Location = New System.Drawing.Point(2, 38)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(78, 17)
        Me.lblPercentuale.TabIndex = 11
        Me.lblPercentuale.Text = "Percentuale"
        Me.lblPercentuale.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPercentuale.UseCompatibleTextRendering = True
        '
        'txtPercentuale
        '
        Me.txtPercentuale.Location = New System.Drawing.Point(86, 35)
        Me.txtPercentuale.MaxLength = 7
        Me.txtPercentuale.Name = "txtPercentuale"
        Me.txtPercentuale.Size = New System.Drawing.Size(80, 20)
        Me.txtPercentuale.TabIndex = 1
        Me.txtPercentuale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Attivo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.UseCompatibleTextRendering = True
        '
        'chkAttivo
        '
        Me.chkAttivo.AutoSize = True
        Me.chkAttivo.Location = New System.Drawing.Point(86, 63)
        Me.chkAttivo.Name = "chkAttivo"
        Me.chkAttivo.Size = New System.Drawing.Size(15, 14)
        Me.chkAttivo.TabIndex = 2
        Me.chkAttivo.UseVisualStyleBackColor = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(84, 92)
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
        Me.Label3.Location = New System.Drawing.Point(1, 92)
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
        Me.btnAnnulla.Location = New System.Drawing.Point(369, 87)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 5
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(479, 87)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 4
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
        Me.dgrLista.Location = New System.Drawing.Point(1, 120)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(622, 250)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 6
        '
        'FrmListini
        '
        Me.ClientSize = New System.Drawing.Size(624, 372)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkAttivo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPercentuale)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.lblNome)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmListini"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listini"
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lblPercentuale As Label
    Friend WithEvents txtPercentuale As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkAttivo As CheckBox
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents cmdSaveIndirizzi As Button
    Friend WithEvents dgrLista As GridViewStandard
End Class
