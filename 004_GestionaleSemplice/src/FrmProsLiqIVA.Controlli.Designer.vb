Partial Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents lblDataFattura As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgrVendite As GridViewStandard
    Public Sub New()
        InitializeComponent()
    End Sub
    Friend WithEvents dgrAcquisti As GridViewStandard
    Friend WithEvents cboPartizione As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnno As System.Windows.Forms.ComboBox
    Friend WithEvents chkgroupbyNumerazione As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSaldoPrec As System.Windows.Forms.Label
    Friend WithEvents lblAcconto As System.Windows.Forms.Label
    Friend WithEvents lblproRata As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lnkSaldoPrecedente As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkAcconto As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkProrata As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTotIVAcredito As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTotIVAdebito As System.Windows.Forms.Label
    Friend WithEvents lblimpdaversare As System.Windows.Forms.Label
    Friend WithEvents lblMaggio As System.Windows.Forms.Label
    Friend WithEvents lblTotIVA As System.Windows.Forms.Label
    Friend WithEvents lbldesimpdaversare As System.Windows.Forms.Label
    Friend WithEvents lnk_Magg As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDesTotIVA As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblTotDocVendite As System.Windows.Forms.Label
    Friend WithEvents lblTotDocAcquisti As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProspettoLiquidazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistroIVAAcquistiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistroIvaAnaliticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SinteticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentiPerCommercialistaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboSegnoImporto As System.Windows.Forms.ComboBox
    Friend WithEvents txt_Importo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTipologia As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipologia As System.Windows.Forms.Label
    Friend WithEvents txt_UltimoExport As System.Windows.Forms.TextBox
    Friend WithEvents lbl_UltimoExport As System.Windows.Forms.Label
    Friend WithEvents ckbRiesporta As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDate As System.Windows.Forms.Panel
    Friend WithEvents btnAggiornaListe As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpDataAl As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDataDal As System.Windows.Forms.DateTimePicker
    Friend WithEvents ckbSelezionaDate As System.Windows.Forms.CheckBox
End Class
