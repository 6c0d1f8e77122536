<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AziendaStep4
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.btnEsci = New System.Windows.Forms.Button()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.Panelcheckbox = New System.Windows.Forms.Panel()
        Me.chkRAEE = New System.Windows.Forms.CheckBox()
        Me.chkTaglieColori = New System.Windows.Forms.CheckBox()
        Me.chkLotSerScad = New System.Windows.Forms.CheckBox()
        Me.chkMagazzino = New System.Windows.Forms.CheckBox()
        Me.Panelcheckbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnIndietro
        '
        Me.btnIndietro.BackColor = System.Drawing.Color.White
        Me.btnIndietro.Location = New System.Drawing.Point(470, 356)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 23)
        Me.btnIndietro.TabIndex = 41
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.UseVisualStyleBackColor = False
        '
        'btnAvanti
        '
        Me.btnAvanti.BackColor = System.Drawing.Color.White
        Me.btnAvanti.Location = New System.Drawing.Point(560, 356)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 23)
        Me.btnAvanti.TabIndex = 40
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.UseVisualStyleBackColor = False
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.White
        Me.btnEsci.Location = New System.Drawing.Point(27, 356)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(75, 23)
        Me.btnEsci.TabIndex = 39
        Me.btnEsci.Text = "Esci"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntro.ForeColor = System.Drawing.Color.White
        Me.lblIntro.Location = New System.Drawing.Point(23, 24)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(422, 33)
        Me.lblIntro.TabIndex = 42
        Me.lblIntro.Text = "Quali funzionalità vuoi attivare?"
        '
        'Panelcheckbox
        '
        Me.Panelcheckbox.Controls.Add(Me.chkRAEE)
        Me.Panelcheckbox.Controls.Add(Me.chkTaglieColori)
        Me.Panelcheckbox.Controls.Add(Me.chkLotSerScad)
        Me.Panelcheckbox.Controls.Add(Me.chkMagazzino)
        Me.Panelcheckbox.Location = New System.Drawing.Point(72, 102)
        Me.Panelcheckbox.Name = "Panelcheckbox"
        Me.Panelcheckbox.Size = New System.Drawing.Size(289, 206)
        Me.Panelcheckbox.TabIndex = 43
        '
        'chkRAEE
        '
        Me.chkRAEE.AutoSize = True
        Me.chkRAEE.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkRAEE.ForeColor = System.Drawing.Color.White
        Me.chkRAEE.Location = New System.Drawing.Point(25, 109)
        Me.chkRAEE.Name = "chkRAEE"
        Me.chkRAEE.Size = New System.Drawing.Size(142, 17)
        Me.chkRAEE.TabIndex = 50
        Me.chkRAEE.Text = "Eco-contributo RAEE"
        Me.chkRAEE.UseVisualStyleBackColor = True
        '
        'chkTaglieColori
        '
        Me.chkTaglieColori.AutoSize = True
        Me.chkTaglieColori.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkTaglieColori.ForeColor = System.Drawing.Color.White
        Me.chkTaglieColori.Location = New System.Drawing.Point(25, 80)
        Me.chkTaglieColori.Name = "chkTaglieColori"
        Me.chkTaglieColori.Size = New System.Drawing.Size(109, 17)
        Me.chkTaglieColori.TabIndex = 49
        Me.chkTaglieColori.Text = "Taglie e Colori"
        Me.chkTaglieColori.UseVisualStyleBackColor = True
        '
        'chkLotSerScad
        '
        Me.chkLotSerScad.AutoSize = True
        Me.chkLotSerScad.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkLotSerScad.ForeColor = System.Drawing.Color.White
        Me.chkLotSerScad.Location = New System.Drawing.Point(25, 51)
        Me.chkLotSerScad.Name = "chkLotSerScad"
        Me.chkLotSerScad.Size = New System.Drawing.Size(157, 17)
        Me.chkLotSerScad.TabIndex = 48
        Me.chkLotSerScad.Text = "Lotti, Seriali, Scadenze"
        Me.chkLotSerScad.UseVisualStyleBackColor = True
        '
        'chkMagazzino
        '
        Me.chkMagazzino.AutoSize = True
        Me.chkMagazzino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMagazzino.ForeColor = System.Drawing.Color.White
        Me.chkMagazzino.Location = New System.Drawing.Point(25, 22)
        Me.chkMagazzino.Name = "chkMagazzino"
        Me.chkMagazzino.Size = New System.Drawing.Size(139, 17)
        Me.chkMagazzino.TabIndex = 47
        Me.chkMagazzino.Text = "Gestione Magazzino"
        Me.chkMagazzino.UseVisualStyleBackColor = True
        '
        'AziendaStep4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(650, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panelcheckbox)
        Me.Controls.Add(Me.lblIntro)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.btnEsci)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AziendaStep4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AziendaStep4"
        Me.Panelcheckbox.ResumeLayout(False)
        Me.Panelcheckbox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents Panelcheckbox As System.Windows.Forms.Panel
    Friend WithEvents chkRAEE As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaglieColori As System.Windows.Forms.CheckBox
    Friend WithEvents chkLotSerScad As System.Windows.Forms.CheckBox
    Friend WithEvents chkMagazzino As System.Windows.Forms.CheckBox
End Class
