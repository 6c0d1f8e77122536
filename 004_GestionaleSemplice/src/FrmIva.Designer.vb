<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmIva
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTasso = New System.Windows.Forms.Label()
        Me.txtTasso = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.dgrLista = New GestionaleSemplice.GridViewStandard()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkPredefinito = New System.Windows.Forms.CheckBox()
        Me.txtNatura = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRifNormativo = New System.Windows.Forms.TextBox()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTasso
        '
        Me.lblTasso.AutoSize = True
        Me.lblTasso.Location = New System.Drawing.Point(36, 18)
        Me.lblTasso.Name = "lblTasso"
        Me.lblTasso.Size = New System.Drawing.Size(36, 13)
        Me.lblTasso.TabIndex = 4
        Me.lblTasso.Text = "Tasso"
        '
        'txtTasso
        '
        Me.txtTasso.BackColor = System.Drawing.Color.Yellow
        Me.txtTasso.Location = New System.Drawing.Point(76, 15)
        Me.txtTasso.MaxLength = 5
        Me.txtTasso.Name = "txtTasso"
        Me.txtTasso.Size = New System.Drawing.Size(45, 20)
        Me.txtTasso.TabIndex = 0
        Me.txtTasso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(76, 41)
        Me.txtNome.MaxLength = 100
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(488, 20)
        Me.txtNome.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Nome"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(77, 65)
        Me.txtDescrizione.MaxLength = 255
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(487, 46)
        Me.txtDescrizione.TabIndex = 2
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(10, 73)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(62, 13)
        Me.lblDescrizione.TabIndex = 12
        Me.lblDescrizione.Text = "Descrizione"
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.AutoSize = True
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(85, 186)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(26, 21)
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
        Me.Label3.Location = New System.Drawing.Point(2, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(347, 181)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 6
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'dgrLista
        '
        Me.dgrLista.AllowUserToAddRows = False
        Me.dgrLista.AllowUserToDeleteRows = False
        Me.dgrLista.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Beige
        Me.dgrLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgrLista.BackgroundColor = System.Drawing.Color.White
        Me.dgrLista.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrLista.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgrLista.Location = New System.Drawing.Point(2, 215)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(789, 210)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 7
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveIndirizzi.ForeColor = System.Drawing.Color.White
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(457, 181)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 5
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Predefinito"
        Me.Label2.UseCompatibleTextRendering = True
        '
        'chkPredefinito
        '
        Me.chkPredefinito.AutoSize = True
        Me.chkPredefinito.Location = New System.Drawing.Point(77, 163)
        Me.chkPredefinito.Name = "chkPredefinito"
        Me.chkPredefinito.Size = New System.Drawing.Size(15, 14)
        Me.chkPredefinito.TabIndex = 4
        Me.chkPredefinito.UseVisualStyleBackColor = True
        '
        'txtNatura
        '
        Me.txtNatura.BackColor = System.Drawing.Color.White
        Me.txtNatura.Location = New System.Drawing.Point(77, 115)
        Me.txtNatura.MaxLength = 5
        Me.txtNatura.Name = "txtNatura"
        Me.txtNatura.Size = New System.Drawing.Size(66, 20)
        Me.txtNatura.TabIndex = 3
        Me.txtNatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Natura"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(-1, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Rif. Normativo"
        '
        'txtRifNormativo
        '
        Me.txtRifNormativo.BackColor = System.Drawing.Color.White
        Me.txtRifNormativo.Location = New System.Drawing.Point(77, 139)
        Me.txtRifNormativo.MaxLength = 150
        Me.txtRifNormativo.Name = "txtRifNormativo"
        Me.txtRifNormativo.Size = New System.Drawing.Size(487, 20)
        Me.txtRifNormativo.TabIndex = 122
        '
        'FrmIva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 428)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRifNormativo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNatura)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPredefinito)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtTasso)
        Me.Controls.Add(Me.lblTasso)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIva"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Iva"
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTasso As Label
    Friend WithEvents txtTasso As TextBox
    Friend WithEvents txtNome As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDescrizione As TextBox
    Friend WithEvents lblDescrizione As Label
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents dgrLista As GridViewStandard
    Friend WithEvents cmdSaveIndirizzi As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents chkPredefinito As CheckBox
    Friend WithEvents txtNatura As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtRifNormativo As TextBox
End Class
