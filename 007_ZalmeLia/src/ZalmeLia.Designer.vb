<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ZalmeLia
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PnlComandi = New System.Windows.Forms.FlowLayoutPanel()
        Me.CmdNuovo = New System.Windows.Forms.Button()
        Me.CmdEsporta = New System.Windows.Forms.Button()
        Me.CmdEliminaSelezionati = New System.Windows.Forms.Button()
        Me.CmdAzione = New System.Windows.Forms.Button()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.PnlPaginazione = New System.Windows.Forms.FlowLayoutPanel()
        Me.CmdPrima = New System.Windows.Forms.Button()
        Me.CmdPrecedente = New System.Windows.Forms.Button()
        Me.LblPagina = New System.Windows.Forms.Label()
        Me.CmdSuccessiva = New System.Windows.Forms.Button()
        Me.CmdUltima = New System.Windows.Forms.Button()
        Me.LblRecord = New System.Windows.Forms.Label()
        Me.PrgBar = New System.Windows.Forms.ProgressBar()
        Me.DGGrid = New System.Windows.Forms.DataGridView()
        Me.PnlComandi.SuspendLayout()
        Me.PnlPaginazione.SuspendLayout()
        CType(Me.DGGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlComandi
        '
        Me.PnlComandi.AutoSize = True
        Me.PnlComandi.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdNuovo, Me.CmdEsporta, Me.CmdEliminaSelezionati, Me.CmdAzione, Me.CmdStop})
        Me.PnlComandi.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlComandi.Name = "PnlComandi"
        '
        'CmdNuovo
        '
        Me.CmdNuovo.AutoSize = True
        Me.CmdNuovo.Image = My.Resources.piu
        Me.CmdNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNuovo.Name = "CmdNuovo"
        Me.CmdNuovo.Text = "Nuovo"
        Me.CmdNuovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdNuovo.Visible = False
        '
        'CmdEsporta
        '
        Me.CmdEsporta.AutoSize = True
        Me.CmdEsporta.Image = My.Resources.printer
        Me.CmdEsporta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdEsporta.Name = "CmdEsporta"
        Me.CmdEsporta.Text = "Esporta"
        Me.CmdEsporta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdEsporta.Visible = False
        '
        'CmdEliminaSelezionati
        '
        Me.CmdEliminaSelezionati.AutoSize = True
        Me.CmdEliminaSelezionati.Image = My.Resources.cancella
        Me.CmdEliminaSelezionati.Name = "CmdEliminaSelezionati"
        Me.CmdEliminaSelezionati.Text = "Elimina selezionati"
        Me.CmdEliminaSelezionati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdEliminaSelezionati.Visible = False
        '
        'CmdAzione
        '
        Me.CmdAzione.AutoSize = True
        Me.CmdAzione.Name = "CmdAzione"
        Me.CmdAzione.Visible = False
        '
        'CmdStop
        '
        Me.CmdStop.AutoSize = True
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Text = "Stop"
        Me.CmdStop.Visible = False
        '
        'PnlPaginazione
        '
        Me.PnlPaginazione.AutoSize = True
        Me.PnlPaginazione.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdPrima, Me.CmdPrecedente, Me.LblPagina, Me.CmdSuccessiva, Me.CmdUltima, Me.LblRecord, Me.PrgBar})
        Me.PnlPaginazione.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlPaginazione.Name = "PnlPaginazione"
        '
        'CmdPrima
        '
        Me.CmdPrima.Name = "CmdPrima"
        Me.CmdPrima.Size = New System.Drawing.Size(32, 23)
        Me.CmdPrima.Text = "<<"
        '
        'CmdPrecedente
        '
        Me.CmdPrecedente.Name = "CmdPrecedente"
        Me.CmdPrecedente.Size = New System.Drawing.Size(32, 23)
        Me.CmdPrecedente.Text = "<"
        '
        'LblPagina
        '
        Me.LblPagina.AutoSize = True
        Me.LblPagina.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.LblPagina.Name = "LblPagina"
        '
        'CmdSuccessiva
        '
        Me.CmdSuccessiva.Name = "CmdSuccessiva"
        Me.CmdSuccessiva.Size = New System.Drawing.Size(32, 23)
        Me.CmdSuccessiva.Text = ">"
        '
        'CmdUltima
        '
        Me.CmdUltima.Name = "CmdUltima"
        Me.CmdUltima.Size = New System.Drawing.Size(32, 23)
        Me.CmdUltima.Text = ">>"
        '
        'LblRecord
        '
        Me.LblRecord.AutoSize = True
        Me.LblRecord.Margin = New System.Windows.Forms.Padding(12, 8, 3, 0)
        Me.LblRecord.Name = "LblRecord"
        '
        'PrgBar
        '
        Me.PrgBar.Margin = New System.Windows.Forms.Padding(12, 6, 3, 3)
        Me.PrgBar.Name = "PrgBar"
        Me.PrgBar.Size = New System.Drawing.Size(150, 16)
        '
        'DGGrid
        '
        Me.DGGrid.AllowUserToAddRows = False
        Me.DGGrid.AllowUserToDeleteRows = False
        Me.DGGrid.AllowUserToResizeRows = False
        Me.DGGrid.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.Beige
        Me.DGGrid.BackgroundColor = System.Drawing.Color.White
        Me.DGGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGGrid.MultiSelect = False
        Me.DGGrid.Name = "DGGrid"
        Me.DGGrid.ReadOnly = True
        Me.DGGrid.RowHeadersVisible = False
        Me.DGGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ZalmeLia
        '
        Me.Controls.Add(Me.DGGrid)
        Me.Controls.Add(Me.PnlPaginazione)
        Me.Controls.Add(Me.PnlComandi)
        Me.Name = "ZalmeLia"
        Me.Size = New System.Drawing.Size(600, 300)
        Me.PnlComandi.ResumeLayout(False)
        Me.PnlComandi.PerformLayout()
        Me.PnlPaginazione.ResumeLayout(False)
        Me.PnlPaginazione.PerformLayout()
        CType(Me.DGGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PnlComandi As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CmdNuovo As System.Windows.Forms.Button
    Friend WithEvents CmdEsporta As System.Windows.Forms.Button
    Friend WithEvents CmdEliminaSelezionati As System.Windows.Forms.Button
    Friend WithEvents CmdAzione As System.Windows.Forms.Button
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents PnlPaginazione As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CmdPrima As System.Windows.Forms.Button
    Friend WithEvents CmdPrecedente As System.Windows.Forms.Button
    Friend WithEvents LblPagina As System.Windows.Forms.Label
    Friend WithEvents CmdSuccessiva As System.Windows.Forms.Button
    Friend WithEvents CmdUltima As System.Windows.Forms.Button
    Friend WithEvents LblRecord As System.Windows.Forms.Label
    Friend WithEvents PrgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents DGGrid As System.Windows.Forms.DataGridView
End Class
