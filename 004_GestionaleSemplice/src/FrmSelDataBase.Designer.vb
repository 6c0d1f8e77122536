<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelDataBase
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
    'Non modificarla nell'editor del codice.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAccendi = New System.Windows.Forms.Button()
        Me.cboNegozio = New System.Windows.Forms.ComboBox()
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
        Me.Label1.Location = New System.Drawing.Point(10, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Accedi al Database:"
        '
        'btnAccendi
        '
        Me.btnAccendi.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAccendi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccendi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccendi.ForeColor = System.Drawing.Color.White
        Me.btnAccendi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAccendi.Location = New System.Drawing.Point(312, 74)
        Me.btnAccendi.Name = "btnAccendi"
        Me.btnAccendi.Size = New System.Drawing.Size(79, 31)
        Me.btnAccendi.TabIndex = 20
        Me.btnAccendi.Text = "Accedi"
        Me.btnAccendi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAccendi.UseVisualStyleBackColor = False
        '
        'cboNegozio
        '
        Me.cboNegozio.BackColor = System.Drawing.Color.Yellow
        Me.cboNegozio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNegozio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboNegozio.FormattingEnabled = True
        Me.cboNegozio.Location = New System.Drawing.Point(112, 35)
        Me.cboNegozio.Name = "cboNegozio"
        Me.cboNegozio.Size = New System.Drawing.Size(279, 21)
        Me.cboNegozio.TabIndex = 23
        '
        'FrmSelDataBase
        '
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(403, 122)
        Me.Controls.Add(Me.cboNegozio)
        Me.Controls.Add(Me.btnAccendi)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSelDataBase"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seleziona Negozio"
        Me.TopMost = True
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
    Friend WithEvents btnAccendi As Button
    Friend WithEvents cboNegozio As ComboBox
End Class
