<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnteprimaStampa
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
    'Può essere modificata tramite Progettazione Windows Form.  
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
        Me.wb_Anteprima = New System.Windows.Forms.WebBrowser()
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
        'wb_Anteprima
        '
        Me.wb_Anteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wb_Anteprima.Location = New System.Drawing.Point(0, 0)
        Me.wb_Anteprima.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wb_Anteprima.Name = "wb_Anteprima"
        Me.wb_Anteprima.Size = New System.Drawing.Size(684, 566)
        Me.wb_Anteprima.TabIndex = 0
        '
        'FrmAnteprimaStampa
        '
        Me.ClientSize = New System.Drawing.Size(684, 566)
        Me.Controls.Add(Me.wb_Anteprima)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnteprimaStampa"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Anteprima di Stampa"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdTipoPagamentoDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescrizioneDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredefinitoDataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents wb_Anteprima As System.Windows.Forms.WebBrowser
End Class
