<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.toolBar = New System.Windows.Forms.MenuStrip()
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNuoveAzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FornitoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdottoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreventivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdineClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentoDiTraspostoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FatturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmediataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccontoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DifferitaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccompagantoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FatturaDAcquistoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicevutaFiscaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuElencoAzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.FornitoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdottiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagazzinoMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreventivoAutoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdiniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DDTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentiAttivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentiPassivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttivaProdottoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneLayoutStampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneUtentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiattivaProdottoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistriELiquidazioneIVAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoAcquistiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabelleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AliquoteIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AspettoBeniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategorieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CausaliTrasportoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComuniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContoSpeseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncaricatoBeniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListiniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetodiDiPagamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimentiMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProduttoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipologiaDDTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitàDiMisuraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValuteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VettoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AiutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssistenzaRemotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewCliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblversione = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblSpace = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolBar.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolBar
        '
        Me.toolBar.AutoSize = False
        Me.toolBar.BackColor = System.Drawing.Color.White
        Me.toolBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.toolBar.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolBar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.toolBar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.toolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.NuovoToolStripMenuItem, Me.ClientiToolStripMenuItem, Me.MenuElencoAzioni, Me.FornitoriToolStripMenuItem, Me.ProdottiToolStripMenuItem, Me.MagazzinoMenuItem1, Me.PreventivoAutoMenuItem, Me.OrdiniToolStripMenuItem, Me.DDTToolStripMenuItem, Me.ToolStripMenuItem2, Me.StrumentiToolStripMenuItem, Me.PagamentiToolStripMenuItem, Me.TabelleToolStripMenuItem1, Me.BackupToolStripMenuItem, Me.AiutoToolStripMenuItem, Me.NewCliToolStripMenuItem})
        Me.toolBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.toolBar.Location = New System.Drawing.Point(0, 0)
        Me.toolBar.Name = "toolBar"
        Me.toolBar.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.toolBar.Size = New System.Drawing.Size(1020, 54)
        Me.toolBar.TabIndex = 3
        Me.toolBar.Text = "MenuStrip1"
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.StartToolStripMenuItem.Image = My.Resources.Resources.mnuHOME
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(52, 50)
        Me.StartToolStripMenuItem.Text = "Home"
        Me.StartToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.StartToolStripMenuItem.ToolTipText = "Home"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuNuoveAzioni, Me.ClienteToolStripMenuItem, Me.FornitoreToolStripMenuItem, Me.ProdottoToolStripMenuItem, Me.PreventivoToolStripMenuItem, Me.OrdineClienteToolStripMenuItem, Me.DocumentoDiTraspostoToolStripMenuItem, Me.FatturaToolStripMenuItem, Me.FatturaDAcquistoToolStripMenuItem, Me.RicevutaFiscaleToolStripMenuItem})
        Me.NuovoToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuovoToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.NuovoToolStripMenuItem.Image = My.Resources.Resources.mnuNUOVO
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        Me.NuovoToolStripMenuItem.Size = New System.Drawing.Size(55, 50)
        Me.NuovoToolStripMenuItem.Text = "Nuovo"
        Me.NuovoToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuovoToolStripMenuItem.ToolTipText = "Nuovo"
        '
        'MenuNuoveAzioni
        '
        Me.MenuNuoveAzioni.Image = My.Resources.Resources.mnuCALENDARIO
        Me.MenuNuoveAzioni.Name = "MenuNuoveAzioni"
        Me.MenuNuoveAzioni.Size = New System.Drawing.Size(206, 22)
        Me.MenuNuoveAzioni.Text = "Azione"
        '
        'ClienteToolStripMenuItem
        '
        Me.ClienteToolStripMenuItem.Image = My.Resources.Resources.mnuCLIENTI
        Me.ClienteToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ClienteToolStripMenuItem.Name = "ClienteToolStripMenuItem"
        Me.ClienteToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ClienteToolStripMenuItem.Text = "Cliente"
        '
        'FornitoreToolStripMenuItem
        '
        Me.FornitoreToolStripMenuItem.Image = My.Resources.Resources.mnuFORNITORI
        Me.FornitoreToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FornitoreToolStripMenuItem.Name = "FornitoreToolStripMenuItem"
        Me.FornitoreToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.FornitoreToolStripMenuItem.Text = "Fornitore"
        '
        'ProdottoToolStripMenuItem
        '
        Me.ProdottoToolStripMenuItem.Image = My.Resources.Resources.mnuPRODOTTI
        Me.ProdottoToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProdottoToolStripMenuItem.Name = "ProdottoToolStripMenuItem"
        Me.ProdottoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ProdottoToolStripMenuItem.Text = "Prodotto"
        '
        'PreventivoToolStripMenuItem
        '
        Me.PreventivoToolStripMenuItem.Image = My.Resources.Resources.mnuPREVENTIVO
        Me.PreventivoToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PreventivoToolStripMenuItem.Name = "PreventivoToolStripMenuItem"
        Me.PreventivoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.PreventivoToolStripMenuItem.Text = "Preventivo"
        '
        'OrdineClienteToolStripMenuItem
        '
        Me.OrdineClienteToolStripMenuItem.Image = My.Resources.Resources.mnuORDINI
        Me.OrdineClienteToolStripMenuItem.Name = "OrdineClienteToolStripMenuItem"
        Me.OrdineClienteToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.OrdineClienteToolStripMenuItem.Text = "Ordine Cliente"
        '
        'DocumentoDiTraspostoToolStripMenuItem
        '
        Me.DocumentoDiTraspostoToolStripMenuItem.Image = My.Resources.Resources.mnuDDT
        Me.DocumentoDiTraspostoToolStripMenuItem.Name = "DocumentoDiTraspostoToolStripMenuItem"
        Me.DocumentoDiTraspostoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.DocumentoDiTraspostoToolStripMenuItem.Text = "Documento di Trasporto"
        '
        'FatturaToolStripMenuItem
        '
        Me.FatturaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImmediataToolStripMenuItem, Me.AccontoToolStripMenuItem, Me.DifferitaToolStripMenuItem, Me.AccompagantoriaToolStripMenuItem})
        Me.FatturaToolStripMenuItem.Image = My.Resources.Resources.mnuFATTVENDITA
        Me.FatturaToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FatturaToolStripMenuItem.Name = "FatturaToolStripMenuItem"
        Me.FatturaToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.FatturaToolStripMenuItem.Text = "Fattura di Vendita"
        '
        'ImmediataToolStripMenuItem
        '
        Me.ImmediataToolStripMenuItem.Name = "ImmediataToolStripMenuItem"
        Me.ImmediataToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ImmediataToolStripMenuItem.Text = "Fattura"
        '
        'AccontoToolStripMenuItem
        '
        Me.AccontoToolStripMenuItem.Name = "AccontoToolStripMenuItem"
        Me.AccontoToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AccontoToolStripMenuItem.Text = "Acconto"
        '
        'DifferitaToolStripMenuItem
        '
        Me.DifferitaToolStripMenuItem.Name = "DifferitaToolStripMenuItem"
        Me.DifferitaToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DifferitaToolStripMenuItem.Text = "Differita"
        '
        'AccompagantoriaToolStripMenuItem
        '
        Me.AccompagantoriaToolStripMenuItem.Name = "AccompagantoriaToolStripMenuItem"
        Me.AccompagantoriaToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AccompagantoriaToolStripMenuItem.Text = "Accompagnatoria"
        '
        'FatturaDAcquistoToolStripMenuItem
        '
        Me.FatturaDAcquistoToolStripMenuItem.Image = My.Resources.Resources.mnuFATTACQUISTO
        Me.FatturaDAcquistoToolStripMenuItem.Name = "FatturaDAcquistoToolStripMenuItem"
        Me.FatturaDAcquistoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.FatturaDAcquistoToolStripMenuItem.Text = "Fattura d'Acquisto"
        '
        'RicevutaFiscaleToolStripMenuItem
        '
        Me.RicevutaFiscaleToolStripMenuItem.Image = My.Resources.Resources.mnuFATTVENDITA
        Me.RicevutaFiscaleToolStripMenuItem.Name = "RicevutaFiscaleToolStripMenuItem"
        Me.RicevutaFiscaleToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.RicevutaFiscaleToolStripMenuItem.Text = "Ricevuta Fiscale"
        '
        'ClientiToolStripMenuItem
        '
        Me.ClientiToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientiToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ClientiToolStripMenuItem.Image = My.Resources.Resources.mnuCLIENTI
        Me.ClientiToolStripMenuItem.Name = "ClientiToolStripMenuItem"
        Me.ClientiToolStripMenuItem.Size = New System.Drawing.Size(54, 50)
        Me.ClientiToolStripMenuItem.Text = "Clienti"
        Me.ClientiToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClientiToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClientiToolStripMenuItem.ToolTipText = "Lista Clienti"
        '
        'MenuElencoAzioni
        '
        Me.MenuElencoAzioni.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuElencoAzioni.ForeColor = System.Drawing.Color.Black
        Me.MenuElencoAzioni.Image = My.Resources.Resources.mnuCALENDARIO
        Me.MenuElencoAzioni.Name = "MenuElencoAzioni"
        Me.MenuElencoAzioni.Size = New System.Drawing.Size(52, 50)
        Me.MenuElencoAzioni.Text = "Azioni"
        Me.MenuElencoAzioni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MenuElencoAzioni.ToolTipText = "Lista Fornitori"
        '
        'FornitoriToolStripMenuItem
        '
        Me.FornitoriToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FornitoriToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.FornitoriToolStripMenuItem.Image = My.Resources.Resources.mnuFORNITORI
        Me.FornitoriToolStripMenuItem.Name = "FornitoriToolStripMenuItem"
        Me.FornitoriToolStripMenuItem.Size = New System.Drawing.Size(67, 50)
        Me.FornitoriToolStripMenuItem.Text = "Fornitori"
        Me.FornitoriToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FornitoriToolStripMenuItem.ToolTipText = "Lista Fornitori"
        '
        'ProdottiToolStripMenuItem
        '
        Me.ProdottiToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdottiToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ProdottiToolStripMenuItem.Image = My.Resources.Resources.mnuPRODOTTI
        Me.ProdottiToolStripMenuItem.Name = "ProdottiToolStripMenuItem"
        Me.ProdottiToolStripMenuItem.Size = New System.Drawing.Size(64, 50)
        Me.ProdottiToolStripMenuItem.Text = "Prodotti"
        Me.ProdottiToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ProdottiToolStripMenuItem.ToolTipText = "Lista Prodotti"
        '
        'MagazzinoMenuItem1
        '
        Me.MagazzinoMenuItem1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MagazzinoMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.MagazzinoMenuItem1.Image = My.Resources.Resources.mnuMAGAZZINO
        Me.MagazzinoMenuItem1.Name = "MagazzinoMenuItem1"
        Me.MagazzinoMenuItem1.Size = New System.Drawing.Size(75, 50)
        Me.MagazzinoMenuItem1.Text = "Magazzino"
        Me.MagazzinoMenuItem1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MagazzinoMenuItem1.ToolTipText = "Movimenti Magazzino"
        '
        'PreventivoAutoMenuItem
        '
        Me.PreventivoAutoMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreventivoAutoMenuItem.ForeColor = System.Drawing.Color.Black
        Me.PreventivoAutoMenuItem.Image = My.Resources.Resources.mnuPREVENTIVO
        Me.PreventivoAutoMenuItem.Name = "PreventivoAutoMenuItem"
        Me.PreventivoAutoMenuItem.Size = New System.Drawing.Size(79, 50)
        Me.PreventivoAutoMenuItem.Text = "Preventivo"
        Me.PreventivoAutoMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PreventivoAutoMenuItem.ToolTipText = "Calendario"
        Me.PreventivoAutoMenuItem.Visible = False
        '
        'OrdiniToolStripMenuItem
        '
        Me.OrdiniToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrdiniToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.OrdiniToolStripMenuItem.Image = My.Resources.Resources.mnuORDINI
        Me.OrdiniToolStripMenuItem.Name = "OrdiniToolStripMenuItem"
        Me.OrdiniToolStripMenuItem.Size = New System.Drawing.Size(53, 50)
        Me.OrdiniToolStripMenuItem.Text = "Ordini"
        Me.OrdiniToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OrdiniToolStripMenuItem.ToolTipText = "Lista Ordini"
        '
        'DDTToolStripMenuItem
        '
        Me.DDTToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DDTToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.DDTToolStripMenuItem.Image = My.Resources.Resources.mnuDDT
        Me.DDTToolStripMenuItem.Name = "DDTToolStripMenuItem"
        Me.DDTToolStripMenuItem.Size = New System.Drawing.Size(44, 50)
        Me.DDTToolStripMenuItem.Text = "DDT"
        Me.DDTToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DDTToolStripMenuItem.ToolTipText = "Documenti di Trasporto"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentiAttivi, Me.DocumentiPassivi})
        Me.ToolStripMenuItem2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem2.Image = My.Resources.Resources.mnuDOCUMENTI
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(79, 50)
        Me.ToolStripMenuItem2.Text = "Documenti"
        Me.ToolStripMenuItem2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DocumentiAttivi
        '
        Me.DocumentiAttivi.Image = My.Resources.Resources.mnuFATTVENDITA
        Me.DocumentiAttivi.Name = "DocumentiAttivi"
        Me.DocumentiAttivi.Size = New System.Drawing.Size(393, 22)
        Me.DocumentiAttivi.Text = "Preventivi - Fatture di V.  - Ricevute Fiscali - Note di credito"
        '
        'DocumentiPassivi
        '
        Me.DocumentiPassivi.Image = My.Resources.Resources.mnuFATTACQUISTO
        Me.DocumentiPassivi.Name = "DocumentiPassivi"
        Me.DocumentiPassivi.Size = New System.Drawing.Size(393, 22)
        Me.DocumentiPassivi.Text = "Fatture d'acquisto - Reso a Fornitori"
        '
        'PagamentiToolStripMenuItem
        '
        Me.PagamentiToolStripMenuItem.AutoToolTip = True
        Me.PagamentiToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PagamentiToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.PagamentiToolStripMenuItem.Image = My.Resources.Resources.mnuPAGAMENTI
        Me.PagamentiToolStripMenuItem.Name = "PagamentiToolStripMenuItem"
        Me.PagamentiToolStripMenuItem.Size = New System.Drawing.Size(77, 50)
        Me.PagamentiToolStripMenuItem.Text = "Pagamenti"
        Me.PagamentiToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PagamentiToolStripMenuItem.ToolTipText = "Pagamenti"
        '
        'StrumentiToolStripMenuItem
        '
        Me.StrumentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpzioniToolStripMenuItem, Me.AttivaProdottoToolStripMenuItem, Me.GestioneAccountToolStripMenuItem, Me.GestioneLayoutStampaToolStripMenuItem, Me.GestioneUtentiToolStripMenuItem, Me.RiattivaProdottoToolStripMenuItem, Me.RegistriELiquidazioneIVAToolStripMenuItem, Me.RiepilogoAcquistiToolStripMenuItem})
        Me.StrumentiToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StrumentiToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.StrumentiToolStripMenuItem.Image = My.Resources.Resources.mnuSTRUMENTI
        Me.StrumentiToolStripMenuItem.Name = "StrumentiToolStripMenuItem"
        Me.StrumentiToolStripMenuItem.Size = New System.Drawing.Size(75, 50)
        Me.StrumentiToolStripMenuItem.Text = "Strumenti"
        Me.StrumentiToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.StrumentiToolStripMenuItem.ToolTipText = "Strumenti"
        '
        'OpzioniToolStripMenuItem
        '
        Me.OpzioniToolStripMenuItem.Name = "OpzioniToolStripMenuItem"
        Me.OpzioniToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.OpzioniToolStripMenuItem.Text = "Opzioni"
        '
        'AttivaProdottoToolStripMenuItem
        '
        Me.AttivaProdottoToolStripMenuItem.Name = "AttivaProdottoToolStripMenuItem"
        Me.AttivaProdottoToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AttivaProdottoToolStripMenuItem.Text = "Attiva Prodotto"
        '
        'GestioneAccountToolStripMenuItem
        '
        Me.GestioneAccountToolStripMenuItem.Name = "GestioneAccountToolStripMenuItem"
        Me.GestioneAccountToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.GestioneAccountToolStripMenuItem.Text = "Gestione Account"
        '
        'GestioneLayoutStampaToolStripMenuItem
        '
        Me.GestioneLayoutStampaToolStripMenuItem.Name = "GestioneLayoutStampaToolStripMenuItem"
        Me.GestioneLayoutStampaToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.GestioneLayoutStampaToolStripMenuItem.Text = "Gestione Layout Stampa"
        '
        'GestioneUtentiToolStripMenuItem
        '
        Me.GestioneUtentiToolStripMenuItem.Name = "GestioneUtentiToolStripMenuItem"
        Me.GestioneUtentiToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.GestioneUtentiToolStripMenuItem.Text = "Gestione Utenti"
        '
        'RiattivaProdottoToolStripMenuItem
        '
        Me.RiattivaProdottoToolStripMenuItem.Name = "RiattivaProdottoToolStripMenuItem"
        Me.RiattivaProdottoToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.RiattivaProdottoToolStripMenuItem.Text = "Riattiva Prodotto"
        Me.RiattivaProdottoToolStripMenuItem.Visible = False
        '
        'RegistriELiquidazioneIVAToolStripMenuItem
        '
        Me.RegistriELiquidazioneIVAToolStripMenuItem.Name = "RegistriELiquidazioneIVAToolStripMenuItem"
        Me.RegistriELiquidazioneIVAToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.RegistriELiquidazioneIVAToolStripMenuItem.Text = "Registri e Liquidazione IVA"
        '
        'RiepilogoAcquistiToolStripMenuItem
        '
        Me.RiepilogoAcquistiToolStripMenuItem.Name = "RiepilogoAcquistiToolStripMenuItem"
        Me.RiepilogoAcquistiToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.RiepilogoAcquistiToolStripMenuItem.Text = "Riepilogo Registro Spese"
        '
        'TabelleToolStripMenuItem1
        '
        Me.TabelleToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AliquoteIvaToolStripMenuItem, Me.AspettoBeniToolStripMenuItem, Me.CategorieToolStripMenuItem, Me.CausaliTrasportoToolStripMenuItem, Me.ComuniToolStripMenuItem, Me.ContoSpeseToolStripMenuItem, Me.IncaricatoBeniToolStripMenuItem, Me.ListiniToolStripMenuItem, Me.MetodiDiPagamentoToolStripMenuItem, Me.MovimentiMagazzinoToolStripMenuItem, Me.NazioniToolStripMenuItem, Me.PortoToolStripMenuItem, Me.ProduttoriToolStripMenuItem, Me.RegimeToolStripMenuItem, Me.SpeseToolStripMenuItem, Me.TipologiaDDTToolStripMenuItem, Me.UnitàDiMisuraToolStripMenuItem, Me.ValuteToolStripMenuItem, Me.VettoriToolStripMenuItem})
        Me.TabelleToolStripMenuItem1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabelleToolStripMenuItem1.Image = My.Resources.Resources.mnuTABELLE
        Me.TabelleToolStripMenuItem1.Name = "TabelleToolStripMenuItem1"
        Me.TabelleToolStripMenuItem1.Size = New System.Drawing.Size(57, 50)
        Me.TabelleToolStripMenuItem1.Text = "Tabelle"
        Me.TabelleToolStripMenuItem1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TabelleToolStripMenuItem1.ToolTipText = "Tabelle"
        '
        'AliquoteIvaToolStripMenuItem
        '
        Me.AliquoteIvaToolStripMenuItem.Name = "AliquoteIvaToolStripMenuItem"
        Me.AliquoteIvaToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AliquoteIvaToolStripMenuItem.Text = "Aliquote Iva"
        '
        'AspettoBeniToolStripMenuItem
        '
        Me.AspettoBeniToolStripMenuItem.Name = "AspettoBeniToolStripMenuItem"
        Me.AspettoBeniToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AspettoBeniToolStripMenuItem.Text = "Aspetto Beni"
        '
        'CategorieToolStripMenuItem
        '
        Me.CategorieToolStripMenuItem.Name = "CategorieToolStripMenuItem"
        Me.CategorieToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CategorieToolStripMenuItem.Text = "Categorie"
        '
        'CausaliTrasportoToolStripMenuItem
        '
        Me.CausaliTrasportoToolStripMenuItem.Name = "CausaliTrasportoToolStripMenuItem"
        Me.CausaliTrasportoToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CausaliTrasportoToolStripMenuItem.Text = "Causali Trasporto"
        '
        'ComuniToolStripMenuItem
        '
        Me.ComuniToolStripMenuItem.Name = "ComuniToolStripMenuItem"
        Me.ComuniToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ComuniToolStripMenuItem.Text = "Comuni"
        '
        'ContoSpeseToolStripMenuItem
        '
        Me.ContoSpeseToolStripMenuItem.Name = "ContoSpeseToolStripMenuItem"
        Me.ContoSpeseToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ContoSpeseToolStripMenuItem.Text = "Conto Spese"
        '
        'IncaricatoBeniToolStripMenuItem
        '
        Me.IncaricatoBeniToolStripMenuItem.Name = "IncaricatoBeniToolStripMenuItem"
        Me.IncaricatoBeniToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.IncaricatoBeniToolStripMenuItem.Text = "Incaricato del Trasporto"
        '
        'ListiniToolStripMenuItem
        '
        Me.ListiniToolStripMenuItem.Name = "ListiniToolStripMenuItem"
        Me.ListiniToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ListiniToolStripMenuItem.Text = "Listini"
        '
        'MetodiDiPagamentoToolStripMenuItem
        '
        Me.MetodiDiPagamentoToolStripMenuItem.Name = "MetodiDiPagamentoToolStripMenuItem"
        Me.MetodiDiPagamentoToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.MetodiDiPagamentoToolStripMenuItem.Text = "Metodi di Pagamento"
        '
        'MovimentiMagazzinoToolStripMenuItem
        '
        Me.MovimentiMagazzinoToolStripMenuItem.Name = "MovimentiMagazzinoToolStripMenuItem"
        Me.MovimentiMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.MovimentiMagazzinoToolStripMenuItem.Text = "Movimenti  Magazzino"
        '
        'NazioniToolStripMenuItem
        '
        Me.NazioniToolStripMenuItem.Name = "NazioniToolStripMenuItem"
        Me.NazioniToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.NazioniToolStripMenuItem.Text = "Nazioni"
        '
        'PortoToolStripMenuItem
        '
        Me.PortoToolStripMenuItem.Name = "PortoToolStripMenuItem"
        Me.PortoToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PortoToolStripMenuItem.Text = "Porto"
        '
        'ProduttoriToolStripMenuItem
        '
        Me.ProduttoriToolStripMenuItem.Name = "ProduttoriToolStripMenuItem"
        Me.ProduttoriToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ProduttoriToolStripMenuItem.Text = "Produttori"
        '
        'RegimeToolStripMenuItem
        '
        Me.RegimeToolStripMenuItem.Name = "RegimeToolStripMenuItem"
        Me.RegimeToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RegimeToolStripMenuItem.Text = "Regimi Fiscali"
        '
        'SpeseToolStripMenuItem
        '
        Me.SpeseToolStripMenuItem.Name = "SpeseToolStripMenuItem"
        Me.SpeseToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SpeseToolStripMenuItem.Text = "Spese"
        '
        'TipologiaDDTToolStripMenuItem
        '
        Me.TipologiaDDTToolStripMenuItem.Name = "TipologiaDDTToolStripMenuItem"
        Me.TipologiaDDTToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.TipologiaDDTToolStripMenuItem.Text = "Tipologia DDT"
        '
        'UnitàDiMisuraToolStripMenuItem
        '
        Me.UnitàDiMisuraToolStripMenuItem.Name = "UnitàDiMisuraToolStripMenuItem"
        Me.UnitàDiMisuraToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.UnitàDiMisuraToolStripMenuItem.Text = "Unità di Misura"
        '
        'ValuteToolStripMenuItem
        '
        Me.ValuteToolStripMenuItem.Name = "ValuteToolStripMenuItem"
        Me.ValuteToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ValuteToolStripMenuItem.Text = "Valute"
        '
        'VettoriToolStripMenuItem
        '
        Me.VettoriToolStripMenuItem.Name = "VettoriToolStripMenuItem"
        Me.VettoriToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.VettoriToolStripMenuItem.Text = "Vettori"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupToolStripMenuItem.Image = My.Resources.Resources.mnuBACKUPRESTORE
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(57, 50)
        Me.BackupToolStripMenuItem.Text = "Backup"
        Me.BackupToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BackupToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BackupToolStripMenuItem.ToolTipText = "Backup"
        '
        'AiutoToolStripMenuItem
        '
        Me.AiutoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmailToolStripMenuItem, Me.AssistenzaRemotaToolStripMenuItem, Me.ServerToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.AiutoToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AiutoToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AiutoToolStripMenuItem.Image = My.Resources.Resources.mnuHELP
        Me.AiutoToolStripMenuItem.Name = "AiutoToolStripMenuItem"
        Me.AiutoToolStripMenuItem.Size = New System.Drawing.Size(49, 50)
        Me.AiutoToolStripMenuItem.Text = "Aiuto"
        Me.AiutoToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'EmailToolStripMenuItem
        '
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.EmailToolStripMenuItem.Text = "Email"
        Me.EmailToolStripMenuItem.Visible = False
        '
        'AssistenzaRemotaToolStripMenuItem
        '
        Me.AssistenzaRemotaToolStripMenuItem.Enabled = False
        Me.AssistenzaRemotaToolStripMenuItem.Name = "AssistenzaRemotaToolStripMenuItem"
        Me.AssistenzaRemotaToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.AssistenzaRemotaToolStripMenuItem.Text = "AssistenzaRemota"
        Me.AssistenzaRemotaToolStripMenuItem.Visible = False
        '
        'ServerToolStripMenuItem
        '
        Me.ServerToolStripMenuItem.Enabled = False
        Me.ServerToolStripMenuItem.Name = "ServerToolStripMenuItem"
        Me.ServerToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ServerToolStripMenuItem.Text = "server"
        Me.ServerToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'NewCliToolStripMenuItem
        '
        Me.NewCliToolStripMenuItem.Name = "NewCliToolStripMenuItem"
        Me.NewCliToolStripMenuItem.Size = New System.Drawing.Size(48, 50)
        Me.NewCliToolStripMenuItem.Text = "New"
        Me.NewCliToolStripMenuItem.Visible = False
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(33, Byte), Integer)))
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblversione, Me.LblSpace, Me.lblData})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 624)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1020, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblversione
        '
        Me.lblversione.ForeColor = System.Drawing.Color.Black
        Me.lblversione.Name = "lblversione"
        Me.lblversione.Size = New System.Drawing.Size(51, 17)
        Me.lblversione.Text = "versione"
        '
        'LblSpace
        '
        Me.LblSpace.Enabled = False
        Me.LblSpace.Name = "LblSpace"
        Me.LblSpace.Size = New System.Drawing.Size(923, 17)
        Me.LblSpace.Spring = True
        '
        'lblData
        '
        Me.lblData.ForeColor = System.Drawing.Color.Black
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(31, 17)
        Me.lblData.Text = "Data"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = False
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1020, 646)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.toolBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DimGray
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.toolBar
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Main"
        Me.Text = "Gestione Semplice"
        Me.TitleText = "Gestione Semplice"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.toolBar.ResumeLayout(False)
        Me.toolBar.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents toolBar As System.Windows.Forms.MenuStrip
    Friend WithEvents ClientiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FornitoriToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProdottiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdiniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagamentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrumentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AiutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FornitoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProdottoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreventivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FatturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AliquoteIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimentiMagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VettoriToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategorieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetodiDiPagamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProduttoriToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents EmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssistenzaRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttivaProdottoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewCliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabelleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FatturaDAcquistoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents LblSpace As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RiattivaProdottoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComuniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitàDiMisuraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistriELiquidazioneIVAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmediataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DifferitaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccompagantoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentoDiTraspostoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CausaliTrasportoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AspettoBeniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncaricatoBeniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipologiaDDTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdineClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccontoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MagazzinoMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents DocumentiAttivi As ToolStripMenuItem
    Friend WithEvents DocumentiPassivi As ToolStripMenuItem
    Friend WithEvents GestioneLayoutStampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContoSpeseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoAcquistiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListiniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreventivoAutoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValuteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblversione As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuNuoveAzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuElencoAzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestioneAccountToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RicevutaFiscaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestioneUtentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
