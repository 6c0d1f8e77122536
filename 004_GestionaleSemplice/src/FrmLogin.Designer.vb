<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
    Inherits System.Windows.Forms.Form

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
        Me.txt_user = New System.Windows.Forms.TextBox()
        Me.txt_password = New System.Windows.Forms.TextBox()
        Me.btn_accedi = New System.Windows.Forms.Button()
        Me.btn_esci = New System.Windows.Forms.Button()
        Me.lblTotaleFattura = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_user
        '
        Me.txt_user.BackColor = System.Drawing.Color.Yellow
        Me.txt_user.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_user.Location = New System.Drawing.Point(125, 90)
        Me.txt_user.Name = "txt_user"
        Me.txt_user.Size = New System.Drawing.Size(120, 20)
        Me.txt_user.TabIndex = 0
        '
        'txt_password
        '
        Me.txt_password.BackColor = System.Drawing.Color.Yellow
        Me.txt_password.Location = New System.Drawing.Point(125, 116)
        Me.txt_password.Name = "txt_password"
        Me.txt_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password.Size = New System.Drawing.Size(120, 20)
        Me.txt_password.TabIndex = 1
        '
        'btn_accedi
        '
        Me.btn_accedi.BackColor = System.Drawing.Color.DarkRed
        Me.btn_accedi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_accedi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_accedi.ForeColor = System.Drawing.Color.White
        Me.btn_accedi.Location = New System.Drawing.Point(156, 155)
        Me.btn_accedi.Name = "btn_accedi"
        Me.btn_accedi.Size = New System.Drawing.Size(90, 27)
        Me.btn_accedi.TabIndex = 2
        Me.btn_accedi.Text = "Accedi"
        Me.btn_accedi.UseVisualStyleBackColor = False
        '
        'btn_esci
        '
        Me.btn_esci.BackColor = System.Drawing.Color.DarkRed
        Me.btn_esci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_esci.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_esci.ForeColor = System.Drawing.Color.White
        Me.btn_esci.Location = New System.Drawing.Point(64, 155)
        Me.btn_esci.Name = "btn_esci"
        Me.btn_esci.Size = New System.Drawing.Size(90, 27)
        Me.btn_esci.TabIndex = 3
        Me.btn_esci.Text = "Esci"
        Me.btn_esci.UseVisualStyleBackColor = False
        '
        'lblTotaleFattura
        '
        Me.lblTotaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotaleFattura.Location = New System.Drawing.Point(12, 94)
        Me.lblTotaleFattura.Name = "lblTotaleFattura"
        Me.lblTotaleFattura.Size = New System.Drawing.Size(107, 19)
        Me.lblTotaleFattura.TabIndex = 19
        Me.lblTotaleFattura.Text = "Utente"
        Me.lblTotaleFattura.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 19)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.imglogin
        Me.PictureBox1.Location = New System.Drawing.Point(8, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(274, 76)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(5, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(277, 65)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Al primo accesso utilizzare utenza e password di default." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utenza:ADMIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" &
    "Password:ADMIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'FrmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 249)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTotaleFattura)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btn_esci)
        Me.Controls.Add(Me.btn_accedi)
        Me.Controls.Add(Me.txt_password)
        Me.Controls.Add(Me.txt_user)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_user As System.Windows.Forms.TextBox
    Friend WithEvents txt_password As System.Windows.Forms.TextBox
    Friend WithEvents btn_accedi As System.Windows.Forms.Button
    Friend WithEvents btn_esci As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblTotaleFattura As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
