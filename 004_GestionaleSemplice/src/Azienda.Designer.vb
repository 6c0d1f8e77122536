<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Azienda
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.lblIntroText = New System.Windows.Forms.Label()
        Me.LblRemember = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntro.ForeColor = System.Drawing.Color.White
        Me.lblIntro.Location = New System.Drawing.Point(61, 24)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(461, 33)
        Me.lblIntro.TabIndex = 0
        Me.lblIntro.Text = "Benvenuto in Gestione Semplice"
        '
        'lblIntroText
        '
        Me.lblIntroText.AutoSize = True
        Me.lblIntroText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntroText.ForeColor = System.Drawing.Color.White
        Me.lblIntroText.Location = New System.Drawing.Point(29, 92)
        Me.lblIntroText.Name = "lblIntroText"
        Me.lblIntroText.Size = New System.Drawing.Size(38, 14)
        Me.lblIntroText.TabIndex = 1
        Me.lblIntroText.Text = "Intro"
        '
        'LblRemember
        '
        Me.LblRemember.AutoSize = True
        Me.LblRemember.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRemember.ForeColor = System.Drawing.Color.White
        Me.LblRemember.Location = New System.Drawing.Point(29, 146)
        Me.LblRemember.Name = "LblRemember"
        Me.LblRemember.Size = New System.Drawing.Size(57, 14)
        Me.LblRemember.TabIndex = 2
        Me.LblRemember.Text = "Ricorda"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(386, 247)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Avanti"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(29, 247)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Esci"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Azienda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(650, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.LblRemember)
        Me.Controls.Add(Me.lblIntroText)
        Me.Controls.Add(Me.lblIntro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Azienda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Azienda"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents lblIntroText As System.Windows.Forms.Label
    Friend WithEvents LblRemember As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
