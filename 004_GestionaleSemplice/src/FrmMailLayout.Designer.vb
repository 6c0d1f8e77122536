<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMailLayout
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
    'Non modificarla mediante Editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PredefinitoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PredefinitoDataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PredefinitoDataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescrizioneDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbo_LayoutStampa = New System.Windows.Forms.ComboBox()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnInviaMail = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PredefinitoDataGridViewCheckBoxColumn
        '
        Me.PredefinitoDataGridViewCheckBoxColumn.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn.HeaderText = "Predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn.Name = "PredefinitoDataGridViewCheckBoxColumn"
        Me.PredefinitoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'PredefinitoDataGridViewCheckBoxColumn1
        '
        Me.PredefinitoDataGridViewCheckBoxColumn1.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn1.HeaderText = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn1.Name = "PredefinitoDataGridViewCheckBoxColumn1"
        '
        'PredefinitoDataGridViewCheckBoxColumn2
        '
        Me.PredefinitoDataGridViewCheckBoxColumn2.DataPropertyName = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn2.HeaderText = "predefinito"
        Me.PredefinitoDataGridViewCheckBoxColumn2.Name = "PredefinitoDataGridViewCheckBoxColumn2"
        Me.PredefinitoDataGridViewCheckBoxColumn2.ReadOnly = True
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.Name = "IdTipoPagamentoDataGridViewTextBoxColumn"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn
        '
        Me.NomeDataGridViewTextBoxColumn.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn.HeaderText = "Nome"
        Me.NomeDataGridViewTextBoxColumn.Name = "NomeDataGridViewTextBoxColumn"
        Me.NomeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescrizioneDataGridViewTextBoxColumn
        '
        Me.DescrizioneDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescrizioneDataGridViewTextBoxColumn.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn.HeaderText = "Descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn.Name = "DescrizioneDataGridViewTextBoxColumn"
        Me.DescrizioneDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn1
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.Name = "IdTipoPagamentoDataGridViewTextBoxColumn1"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn1.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn1
        '
        Me.NomeDataGridViewTextBoxColumn1.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn1.HeaderText = "nome"
        Me.NomeDataGridViewTextBoxColumn1.Name = "NomeDataGridViewTextBoxColumn1"
        '
        'DescrizioneDataGridViewTextBoxColumn1
        '
        Me.DescrizioneDataGridViewTextBoxColumn1.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn1.HeaderText = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn1.Name = "DescrizioneDataGridViewTextBoxColumn1"
        '
        'IdTipoPagamentoDataGridViewTextBoxColumn2
        '
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.DataPropertyName = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.HeaderText = "idTipoPagamento"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.Name = "IdTipoPagamentoDataGridViewTextBoxColumn2"
        Me.IdTipoPagamentoDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'NomeDataGridViewTextBoxColumn2
        '
        Me.NomeDataGridViewTextBoxColumn2.DataPropertyName = "nome"
        Me.NomeDataGridViewTextBoxColumn2.HeaderText = "nome"
        Me.NomeDataGridViewTextBoxColumn2.Name = "NomeDataGridViewTextBoxColumn2"
        Me.NomeDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DescrizioneDataGridViewTextBoxColumn2
        '
        Me.DescrizioneDataGridViewTextBoxColumn2.DataPropertyName = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn2.HeaderText = "descrizione"
        Me.DescrizioneDataGridViewTextBoxColumn2.Name = "DescrizioneDataGridViewTextBoxColumn2"
        Me.DescrizioneDataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Layout di Stampa"
        '
        'cbo_LayoutStampa
        '
        Me.cbo_LayoutStampa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LayoutStampa.FormattingEnabled = True
        Me.cbo_LayoutStampa.Location = New System.Drawing.Point(119, 120)
        Me.cbo_LayoutStampa.Name = "cbo_LayoutStampa"
        Me.cbo_LayoutStampa.Size = New System.Drawing.Size(275, 21)
        Me.cbo_LayoutStampa.TabIndex = 1
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(12, 80)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(382, 20)
        Me.txtMail.TabIndex = 23
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(9, 18)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(385, 48)
        Me.lblMessaggio.TabIndex = 22
        Me.lblMessaggio.Text = "lblMessaggio"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Location = New System.Drawing.Point(230, 160)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(79, 31)
        Me.btnAnnulla.TabIndex = 21
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'btnInviaMail
        '
        Me.btnInviaMail.BackColor = System.Drawing.Color.SteelBlue
        Me.btnInviaMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInviaMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInviaMail.ForeColor = System.Drawing.Color.White
        Me.btnInviaMail.Image = Global.GestionaleSemplice.My.Resources.Resources.email
        Me.btnInviaMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInviaMail.Location = New System.Drawing.Point(315, 160)
        Me.btnInviaMail.Name = "btnInviaMail"
        Me.btnInviaMail.Size = New System.Drawing.Size(79, 31)
        Me.btnInviaMail.TabIndex = 20
        Me.btnInviaMail.Text = "Invia"
        Me.btnInviaMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInviaMail.UseVisualStyleBackColor = False
        '
        'FrmMailLayout
        '
        Me.ClientSize = New System.Drawing.Size(403, 208)
        Me.Controls.Add(Me.txtMail)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnInviaMail)
        Me.Controls.Add(Me.cbo_LayoutStampa)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMailLayout"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invio Email"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents cbo_LayoutStampa As ComboBox
    Friend WithEvents txtMail As TextBox
    Friend WithEvents lblMessaggio As Label
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents btnInviaMail As Button
End Class
