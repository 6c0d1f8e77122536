<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AziendaStep5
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
        Me.chkFatturaProForma = New System.Windows.Forms.CheckBox()
        Me.chkRapportoIntervento = New System.Windows.Forms.CheckBox()
        Me.chkRicevutaFiscale = New System.Windows.Forms.CheckBox()
        Me.chkEmissioneScontrino = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnIndietro
        '
        Me.btnIndietro.BackColor = System.Drawing.Color.White
        Me.btnIndietro.Location = New System.Drawing.Point(470, 356)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 23)
        Me.btnIndietro.TabIndex = 44
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.UseVisualStyleBackColor = False
        '
        'btnAvanti
        '
        Me.btnAvanti.BackColor = System.Drawing.Color.White
        Me.btnAvanti.Location = New System.Drawing.Point(560, 356)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 23)
        Me.btnAvanti.TabIndex = 43
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.UseVisualStyleBackColor = False
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.White
        Me.btnEsci.Location = New System.Drawing.Point(27, 356)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(75, 23)
        Me.btnEsci.TabIndex = 42
        Me.btnEsci.Text = "Esci"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntro.ForeColor = System.Drawing.Color.White
        Me.lblIntro.Location = New System.Drawing.Point(23, 24)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(598, 29)
        Me.lblIntro.TabIndex = 45
        Me.lblIntro.Text = "Hai bisogno di produrre qualcuno di questi documenti?"
        '
        'chkFatturaProForma
        '
        Me.chkFatturaProForma.AutoSize = True
        Me.chkFatturaProForma.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkFatturaProForma.ForeColor = System.Drawing.Color.White
        Me.chkFatturaProForma.Location = New System.Drawing.Point(101, 203)
        Me.chkFatturaProForma.Name = "chkFatturaProForma"
        Me.chkFatturaProForma.Size = New System.Drawing.Size(128, 17)
        Me.chkFatturaProForma.TabIndex = 50
        Me.chkFatturaProForma.Text = "Fattura pro-forma"
        Me.chkFatturaProForma.UseVisualStyleBackColor = True
        '
        'chkRapportoIntervento
        '
        Me.chkRapportoIntervento.AutoSize = True
        Me.chkRapportoIntervento.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkRapportoIntervento.ForeColor = System.Drawing.Color.White
        Me.chkRapportoIntervento.Location = New System.Drawing.Point(101, 174)
        Me.chkRapportoIntervento.Name = "chkRapportoIntervento"
        Me.chkRapportoIntervento.Size = New System.Drawing.Size(150, 17)
        Me.chkRapportoIntervento.TabIndex = 49
        Me.chkRapportoIntervento.Text = "Rapporto d'intervento"
        Me.chkRapportoIntervento.UseVisualStyleBackColor = True
        '
        'chkRicevutaFiscale
        '
        Me.chkRicevutaFiscale.AutoSize = True
        Me.chkRicevutaFiscale.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkRicevutaFiscale.ForeColor = System.Drawing.Color.White
        Me.chkRicevutaFiscale.Location = New System.Drawing.Point(101, 145)
        Me.chkRicevutaFiscale.Name = "chkRicevutaFiscale"
        Me.chkRicevutaFiscale.Size = New System.Drawing.Size(117, 17)
        Me.chkRicevutaFiscale.TabIndex = 48
        Me.chkRicevutaFiscale.Text = "Ricevuta Fiscale"
        Me.chkRicevutaFiscale.UseVisualStyleBackColor = True
        '
        'chkEmissioneScontrino
        '
        Me.chkEmissioneScontrino.AutoSize = True
        Me.chkEmissioneScontrino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmissioneScontrino.ForeColor = System.Drawing.Color.White
        Me.chkEmissioneScontrino.Location = New System.Drawing.Point(101, 116)
        Me.chkEmissioneScontrino.Name = "chkEmissioneScontrino"
        Me.chkEmissioneScontrino.Size = New System.Drawing.Size(262, 17)
        Me.chkEmissioneScontrino.TabIndex = 47
        Me.chkEmissioneScontrino.Text = "Vendita al banco con emissione scontrino"
        Me.chkEmissioneScontrino.UseVisualStyleBackColor = True
        '
        'AziendaStep5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientSize = New System.Drawing.Size(650, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkFatturaProForma)
        Me.Controls.Add(Me.chkRapportoIntervento)
        Me.Controls.Add(Me.chkRicevutaFiscale)
        Me.Controls.Add(Me.chkEmissioneScontrino)
        Me.Controls.Add(Me.lblIntro)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.btnEsci)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AziendaStep5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AziendaStep5"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents chkFatturaProForma As System.Windows.Forms.CheckBox
    Friend WithEvents chkRapportoIntervento As System.Windows.Forms.CheckBox
    Friend WithEvents chkRicevutaFiscale As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmissioneScontrino As System.Windows.Forms.CheckBox
End Class
