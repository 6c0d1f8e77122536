<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCategorie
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
        Me.cboGenitore = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_numvoci = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.dgrLista = New GestionaleSemplice.GridViewStandard()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboGenitore
        '
        Me.cboGenitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGenitore.FormattingEnabled = True
        Me.cboGenitore.Location = New System.Drawing.Point(76, 92)
        Me.cboGenitore.Name = "cboGenitore"
        Me.cboGenitore.Size = New System.Drawing.Size(285, 21)
        Me.cboGenitore.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 17)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Genitore"
        Me.Label2.UseCompatibleTextRendering = True
        '
        'lbl_numvoci
        '
        Me.lbl_numvoci.AutoSize = True
        Me.lbl_numvoci.BackColor = System.Drawing.Color.Transparent
        Me.lbl_numvoci.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_numvoci.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_numvoci.Location = New System.Drawing.Point(107, 135)
        Me.lbl_numvoci.Name = "lbl_numvoci"
        Me.lbl_numvoci.Size = New System.Drawing.Size(26, 21)
        Me.lbl_numvoci.TabIndex = 121
        Me.lbl_numvoci.Text = "000"
        Me.lbl_numvoci.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(24, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 21)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Numero Voci:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(418, 116)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 116
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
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
        Me.dgrLista.Location = New System.Drawing.Point(24, 156)
        Me.dgrLista.MultiSelect = False
        Me.dgrLista.Name = "dgrLista"
        Me.dgrLista.ReadOnly = True
        Me.dgrLista.RowHeadersVisible = False
        Me.dgrLista.RowTemplate.Height = 15
        Me.dgrLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrLista.Size = New System.Drawing.Size(612, 234)
        Me.dgrLista.StandardTab = True
        Me.dgrLista.TabIndex = 117
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(528, 116)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(107, 25)
        Me.cmdSaveIndirizzi.TabIndex = 115
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 17)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Descrizione"
        Me.Label1.UseCompatibleTextRendering = True
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(76, 36)
        Me.txtDescrizione.MaxLength = 255
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(285, 47)
        Me.txtDescrizione.TabIndex = 114
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.Location = New System.Drawing.Point(36, 13)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(34, 17)
        Me.lblNome.TabIndex = 118
        Me.lblNome.Text = "Nome"
        Me.lblNome.UseCompatibleTextRendering = True
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Location = New System.Drawing.Point(76, 10)
        Me.txtNome.MaxLength = 50
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(285, 20)
        Me.txtNome.TabIndex = 113
        '
        'FrmCategorie
        '
        Me.ClientSize = New System.Drawing.Size(640, 395)
        Me.Controls.Add(Me.lbl_numvoci)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.dgrLista)
        Me.Controls.Add(Me.cmdSaveIndirizzi)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboGenitore)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCategorie"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Categorie"
        CType(Me.dgrLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboGenitore As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lbl_numvoci As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents dgrLista As GridViewStandard
    Friend WithEvents cmdSaveIndirizzi As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDescrizione As TextBox
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
End Class
