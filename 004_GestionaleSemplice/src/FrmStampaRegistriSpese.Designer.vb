<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStampaRegistriSpese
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
        Me.btn_Stampa = New System.Windows.Forms.Button()
        Me.cbx_PerConto = New System.Windows.Forms.CheckBox()
        Me.dtDal = New System.Windows.Forms.DateTimePicker()
        Me.dtAl = New System.Windows.Forms.DateTimePicker()
        Me.lbldal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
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
        'btn_Stampa
        '
        Me.btn_Stampa.BackColor = System.Drawing.Color.LightGray
        Me.btn_Stampa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Stampa.Image = My.Resources.Resources.print
        Me.btn_Stampa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Stampa.Location = New System.Drawing.Point(256, 48)
        Me.btn_Stampa.Name = "btn_Stampa"
        Me.btn_Stampa.Size = New System.Drawing.Size(85, 31)
        Me.btn_Stampa.TabIndex = 14
        Me.btn_Stampa.Text = "Stampa"
        Me.btn_Stampa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Stampa.UseVisualStyleBackColor = True
        '
        'cbx_PerConto
        '
        Me.cbx_PerConto.AutoSize = True
        Me.cbx_PerConto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbx_PerConto.Location = New System.Drawing.Point(24, 56)
        Me.cbx_PerConto.Name = "cbx_PerConto"
        Me.cbx_PerConto.Size = New System.Drawing.Size(186, 17)
        Me.cbx_PerConto.TabIndex = 15
        Me.cbx_PerConto.Text = "Raggruppa per Conto Spese"
        Me.cbx_PerConto.UseVisualStyleBackColor = True
        '
        'dtDal
        '
        Me.dtDal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDal.Location = New System.Drawing.Point(53, 12)
        Me.dtDal.Name = "dtDal"
        Me.dtDal.Size = New System.Drawing.Size(114, 20)
        Me.dtDal.TabIndex = 16
        '
        'dtAl
        '
        Me.dtAl.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAl.Location = New System.Drawing.Point(227, 12)
        Me.dtAl.Name = "dtAl"
        Me.dtAl.Size = New System.Drawing.Size(114, 20)
        Me.dtAl.TabIndex = 17
        '
        'lbldal
        '
        Me.lbldal.AutoSize = True
        Me.lbldal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldal.Location = New System.Drawing.Point(21, 18)
        Me.lbldal.Name = "lbldal"
        Me.lbldal.Size = New System.Drawing.Size(26, 13)
        Me.lbldal.TabIndex = 18
        Me.lbldal.Text = "Dal"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(203, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Al"
        '
        'FrmStampaRegistriSpese
        '
        Me.ClientSize = New System.Drawing.Size(369, 91)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbldal)
        Me.Controls.Add(Me.dtAl)
        Me.Controls.Add(Me.dtDal)
        Me.Controls.Add(Me.cbx_PerConto)
        Me.Controls.Add(Me.btn_Stampa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStampaRegistriSpese"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stampa Riepilogo Spese"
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
    Friend WithEvents btn_Stampa As Button
    Friend WithEvents cbx_PerConto As CheckBox
    Friend WithEvents dtDal As DateTimePicker
    Friend WithEvents dtAl As DateTimePicker
    Friend WithEvents lbldal As Label
    Friend WithEvents Label2 As Label
End Class
