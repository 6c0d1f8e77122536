<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrVetro
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Pz = New System.Windows.Forms.TextBox()
        Me.txt_mq = New System.Windows.Forms.TextBox()
        Me.txt_kg = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-1, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Totale Pz"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(285, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Totale Mq"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(137, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Totale Kg"
        '
        'txt_Pz
        '
        Me.txt_Pz.Location = New System.Drawing.Point(55, 3)
        Me.txt_Pz.MaxLength = 10
        Me.txt_Pz.Name = "txt_Pz"
        Me.txt_Pz.Size = New System.Drawing.Size(70, 20)
        Me.txt_Pz.TabIndex = 0
        Me.txt_Pz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_mq
        '
        Me.txt_mq.Location = New System.Drawing.Point(345, 3)
        Me.txt_mq.MaxLength = 10
        Me.txt_mq.Name = "txt_mq"
        Me.txt_mq.Size = New System.Drawing.Size(70, 20)
        Me.txt_mq.TabIndex = 2
        Me.txt_mq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_kg
        '
        Me.txt_kg.Location = New System.Drawing.Point(192, 3)
        Me.txt_kg.MaxLength = 10
        Me.txt_kg.Name = "txt_kg"
        Me.txt_kg.Size = New System.Drawing.Size(70, 20)
        Me.txt_kg.TabIndex = 1
        Me.txt_kg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UsrVetro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txt_kg)
        Me.Controls.Add(Me.txt_mq)
        Me.Controls.Add(Me.txt_Pz)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UsrVetro"
        Me.Size = New System.Drawing.Size(431, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_Pz As TextBox
    Friend WithEvents txt_mq As TextBox
    Friend WithEvents txt_kg As TextBox
End Class
