<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AziendaStep3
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
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.GroupAttivita = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RdbAltro = New System.Windows.Forms.RadioButton()
        Me.RdbAgente = New System.Windows.Forms.RadioButton()
        Me.RdbFreelancer = New System.Windows.Forms.RadioButton()
        Me.RdbStudio = New System.Windows.Forms.RadioButton()
        Me.RdbAgricoltura = New System.Windows.Forms.RadioButton()
        Me.RdbNegozio = New System.Windows.Forms.RadioButton()
        Me.RdbIndustria = New System.Windows.Forms.RadioButton()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.btnEsci = New System.Windows.Forms.Button()
        Me.lblScelta = New System.Windows.Forms.Label()
        Me.GroupAttivita.SuspendLayout()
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
        Me.lblIntro.Size = New System.Drawing.Size(432, 33)
        Me.lblIntro.TabIndex = 2
        Me.lblIntro.Text = "Che tipo di attività verrà gestita?"
        '
        'GroupAttivita
        '
        Me.GroupAttivita.Controls.Add(Me.RadioButton1)
        Me.GroupAttivita.Controls.Add(Me.RdbAltro)
        Me.GroupAttivita.Controls.Add(Me.RdbAgente)
        Me.GroupAttivita.Controls.Add(Me.RdbFreelancer)
        Me.GroupAttivita.Controls.Add(Me.RdbStudio)
        Me.GroupAttivita.Controls.Add(Me.RdbAgricoltura)
        Me.GroupAttivita.Controls.Add(Me.RdbNegozio)
        Me.GroupAttivita.Controls.Add(Me.RdbIndustria)
        Me.GroupAttivita.ForeColor = System.Drawing.Color.White
        Me.GroupAttivita.Location = New System.Drawing.Point(151, 60)
        Me.GroupAttivita.Name = "GroupAttivita"
        Me.GroupAttivita.Size = New System.Drawing.Size(263, 262)
        Me.GroupAttivita.TabIndex = 3
        Me.GroupAttivita.TabStop = False
        Me.GroupAttivita.Text = "Seleziona Attività"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RadioButton1.ForeColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(50, 197)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(71, 17)
        Me.RadioButton1.TabIndex = 8
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Tag = "VETRO"
        Me.RadioButton1.Text = "Vetreria"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RdbAltro
        '
        Me.RdbAltro.AutoSize = True
        Me.RdbAltro.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbAltro.ForeColor = System.Drawing.Color.White
        Me.RdbAltro.Location = New System.Drawing.Point(50, 222)
        Me.RdbAltro.Name = "RdbAltro"
        Me.RdbAltro.Size = New System.Drawing.Size(52, 17)
        Me.RdbAltro.TabIndex = 7
        Me.RdbAltro.TabStop = True
        Me.RdbAltro.Tag = "ALTRO"
        Me.RdbAltro.Text = "Altro"
        Me.RdbAltro.UseVisualStyleBackColor = True
        '
        'RdbAgente
        '
        Me.RdbAgente.AutoSize = True
        Me.RdbAgente.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbAgente.ForeColor = System.Drawing.Color.White
        Me.RdbAgente.Location = New System.Drawing.Point(50, 173)
        Me.RdbAgente.Name = "RdbAgente"
        Me.RdbAgente.Size = New System.Drawing.Size(149, 17)
        Me.RdbAgente.TabIndex = 6
        Me.RdbAgente.TabStop = True
        Me.RdbAgente.Tag = "AGECOM"
        Me.RdbAgente.Text = "Agente di Commercio"
        Me.RdbAgente.UseVisualStyleBackColor = True
        '
        'RdbFreelancer
        '
        Me.RdbFreelancer.AutoSize = True
        Me.RdbFreelancer.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbFreelancer.ForeColor = System.Drawing.Color.White
        Me.RdbFreelancer.Location = New System.Drawing.Point(50, 145)
        Me.RdbFreelancer.Name = "RdbFreelancer"
        Me.RdbFreelancer.Size = New System.Drawing.Size(143, 17)
        Me.RdbFreelancer.TabIndex = 5
        Me.RdbFreelancer.TabStop = True
        Me.RdbFreelancer.Tag = "LIBRO"
        Me.RdbFreelancer.Text = "Libero Professionista"
        Me.RdbFreelancer.UseVisualStyleBackColor = True
        '
        'RdbStudio
        '
        Me.RdbStudio.AutoSize = True
        Me.RdbStudio.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbStudio.ForeColor = System.Drawing.Color.White
        Me.RdbStudio.Location = New System.Drawing.Point(50, 117)
        Me.RdbStudio.Name = "RdbStudio"
        Me.RdbStudio.Size = New System.Drawing.Size(141, 17)
        Me.RdbStudio.TabIndex = 4
        Me.RdbStudio.TabStop = True
        Me.RdbStudio.Tag = "STPR"
        Me.RdbStudio.Text = "Studio Professionale"
        Me.RdbStudio.UseVisualStyleBackColor = True
        '
        'RdbAgricoltura
        '
        Me.RdbAgricoltura.AutoSize = True
        Me.RdbAgricoltura.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbAgricoltura.ForeColor = System.Drawing.Color.White
        Me.RdbAgricoltura.Location = New System.Drawing.Point(50, 89)
        Me.RdbAgricoltura.Name = "RdbAgricoltura"
        Me.RdbAgricoltura.Size = New System.Drawing.Size(171, 17)
        Me.RdbAgricoltura.TabIndex = 3
        Me.RdbAgricoltura.TabStop = True
        Me.RdbAgricoltura.Tag = "AGRA"
        Me.RdbAgricoltura.Text = "Agricoltura / Allevamento"
        Me.RdbAgricoltura.UseVisualStyleBackColor = True
        '
        'RdbNegozio
        '
        Me.RdbNegozio.AutoSize = True
        Me.RdbNegozio.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RdbNegozio.ForeColor = System.Drawing.Color.White
        Me.RdbNegozio.Location = New System.Drawing.Point(50, 61)
        Me.RdbNegozio.Name = "RdbNegozio"
        Me.RdbNegozio.Size = New System.Drawing.Size(70, 17)
        Me.RdbNegozio.TabIndex = 2
        Me.RdbNegozio.TabStop = True
        Me.RdbNegozio.Tag = "NEG"
        Me.RdbNegozio.Text = "Negozio"
        Me.RdbNegozio.UseVisualStyleBackColor = True
        '
        'RdbIndustria
        '
        Me.RdbIndustria.AutoSize = True
        Me.RdbIndustria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbIndustria.ForeColor = System.Drawing.Color.White
        Me.RdbIndustria.Location = New System.Drawing.Point(50, 37)
        Me.RdbIndustria.Name = "RdbIndustria"
        Me.RdbIndustria.Size = New System.Drawing.Size(143, 17)
        Me.RdbIndustria.TabIndex = 0
        Me.RdbIndustria.TabStop = True
        Me.RdbIndustria.Tag = "INDIA"
        Me.RdbIndustria.Text = "Industria/Artigianato"
        Me.RdbIndustria.UseVisualStyleBackColor = True
        '
        'btnIndietro
        '
        Me.btnIndietro.BackColor = System.Drawing.Color.White
        Me.btnIndietro.Location = New System.Drawing.Point(470, 356)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 23)
        Me.btnIndietro.TabIndex = 38
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.UseVisualStyleBackColor = False
        '
        'btnAvanti
        '
        Me.btnAvanti.BackColor = System.Drawing.Color.White
        Me.btnAvanti.Location = New System.Drawing.Point(560, 356)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 23)
        Me.btnAvanti.TabIndex = 37
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.UseVisualStyleBackColor = False
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.White
        Me.btnEsci.Location = New System.Drawing.Point(27, 356)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(75, 23)
        Me.btnEsci.TabIndex = 36
        Me.btnEsci.Text = "Esci"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'lblScelta
        '
        Me.lblScelta.AutoSize = True
        Me.lblScelta.Location = New System.Drawing.Point(385, 325)
        Me.lblScelta.Name = "lblScelta"
        Me.lblScelta.Size = New System.Drawing.Size(0, 13)
        Me.lblScelta.TabIndex = 39
        '
        'AziendaStep3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(650, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblScelta)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.GroupAttivita)
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.btnEsci)
        Me.Controls.Add(Me.lblIntro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AziendaStep3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AziendaStep3"
        Me.GroupAttivita.ResumeLayout(False)
        Me.GroupAttivita.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents GroupAttivita As System.Windows.Forms.GroupBox
    Friend WithEvents RdbAltro As System.Windows.Forms.RadioButton
    Friend WithEvents RdbAgente As System.Windows.Forms.RadioButton
    Friend WithEvents RdbFreelancer As System.Windows.Forms.RadioButton
    Friend WithEvents RdbStudio As System.Windows.Forms.RadioButton
    Friend WithEvents RdbAgricoltura As System.Windows.Forms.RadioButton
    Friend WithEvents RdbNegozio As System.Windows.Forms.RadioButton
    Friend WithEvents RdbIndustria As System.Windows.Forms.RadioButton
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents lblScelta As Label
    Friend WithEvents RadioButton1 As RadioButton
End Class
