<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AziendaCongratulation
    Inherits System.Windows.Forms.Form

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
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.LblGrazie = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntro.ForeColor = System.Drawing.Color.White
        Me.lblIntro.Location = New System.Drawing.Point(23, 24)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(226, 33)
        Me.lblIntro.TabIndex = 43
        Me.lblIntro.Text = "Congratulazioni!"
        '
        'btnIndietro
        '
        Me.btnIndietro.BackColor = System.Drawing.Color.White
        Me.btnIndietro.Location = New System.Drawing.Point(470, 356)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 23)
        Me.btnIndietro.TabIndex = 45
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.UseVisualStyleBackColor = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(560, 356)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(75, 23)
        Me.btnEnd.TabIndex = 44
        Me.btnEnd.Text = "Chiudi"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'LblGrazie
        '
        Me.LblGrazie.AutoSize = True
        Me.LblGrazie.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGrazie.ForeColor = System.Drawing.Color.White
        Me.LblGrazie.Location = New System.Drawing.Point(26, 101)
        Me.LblGrazie.Name = "LblGrazie"
        Me.LblGrazie.Size = New System.Drawing.Size(92, 14)
        Me.LblGrazie.TabIndex = 46
        Me.LblGrazie.Text = "Impostazioni"
        '
        'AziendaCongratulation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(650, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblGrazie)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.lblIntro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AziendaCongratulation"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AziendaCongratulation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents LblGrazie As System.Windows.Forms.Label
End Class
