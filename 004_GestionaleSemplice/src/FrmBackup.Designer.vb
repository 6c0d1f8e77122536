<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmBackup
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
        Me.lblCartella = New System.Windows.Forms.Label()
        Me.txtCartella = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.chkAutomatico = New System.Windows.Forms.CheckBox()
        Me.dtpOrario = New System.Windows.Forms.DateTimePicker()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCartella
        '
        Me.lblCartella.Location = New System.Drawing.Point(2, 12)
        Me.lblCartella.Name = "lblCartella"
        Me.lblCartella.Size = New System.Drawing.Size(108, 17)
        Me.lblCartella.TabIndex = 10
        Me.lblCartella.Text = "Cartella"
        Me.lblCartella.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCartella.UseCompatibleTextRendering = True
        '
        'txtCartella
        '
        Me.txtCartella.Location = New System.Drawing.Point(116, 9)
        Me.txtCartella.MaxLength = 255
        Me.txtCartella.Name = "txtCartella"
        Me.txtCartella.Size = New System.Drawing.Size(340, 20)
        Me.txtCartella.TabIndex = 0
        '
        'btnSfoglia
        '
        Me.btnSfoglia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSfoglia.Location = New System.Drawing.Point(460, 7)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(30, 25)
        Me.btnSfoglia.TabIndex = 1
        Me.btnSfoglia.Text = "..."
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'chkAutomatico
        '
        Me.chkAutomatico.AutoSize = True
        Me.chkAutomatico.Location = New System.Drawing.Point(116, 41)
        Me.chkAutomatico.Name = "chkAutomatico"
        Me.chkAutomatico.Size = New System.Drawing.Size(243, 17)
        Me.chkAutomatico.TabIndex = 2
        Me.chkAutomatico.Text = "Backup automatico giornaliero alle ore"
        Me.chkAutomatico.UseVisualStyleBackColor = True
        '
        'dtpOrario
        '
        Me.dtpOrario.CustomFormat = "HH:mm"
        Me.dtpOrario.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOrario.Location = New System.Drawing.Point(368, 38)
        Me.dtpOrario.Name = "dtpOrario"
        Me.dtpOrario.ShowUpDown = True
        Me.dtpOrario.Size = New System.Drawing.Size(60, 20)
        Me.dtpOrario.TabIndex = 3
        '
        'btnSalva
        '
        Me.btnSalva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalva.Image = My.Resources.Resources.salva2
        Me.btnSalva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalva.Location = New System.Drawing.Point(116, 72)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnSalva.Size = New System.Drawing.Size(107, 25)
        Me.btnSalva.TabIndex = 4
        Me.btnSalva.Text = "Salva"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnBackup
        '
        Me.btnBackup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBackup.Image = My.Resources.Resources.file
        Me.btnBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.Location = New System.Drawing.Point(226, 72)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnBackup.Size = New System.Drawing.Size(107, 25)
        Me.btnBackup.TabIndex = 5
        Me.btnBackup.Text = "Backup ora"
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRestore.Image = My.Resources.Resources.scarico
        Me.btnRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.Location = New System.Drawing.Point(336, 72)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnRestore.Size = New System.Drawing.Size(107, 25)
        Me.btnRestore.TabIndex = 6
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'FrmBackup
        '
        Me.ClientSize = New System.Drawing.Size(500, 108)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.dtpOrario)
        Me.Controls.Add(Me.chkAutomatico)
        Me.Controls.Add(Me.btnSfoglia)
        Me.Controls.Add(Me.txtCartella)
        Me.Controls.Add(Me.lblCartella)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBackup"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCartella As Label
    Friend WithEvents txtCartella As TextBox
    Friend WithEvents btnSfoglia As Button
    Friend WithEvents chkAutomatico As CheckBox
    Friend WithEvents dtpOrario As DateTimePicker
    Friend WithEvents btnSalva As Button
    Friend WithEvents btnBackup As Button
    Friend WithEvents btnRestore As Button
End Class
