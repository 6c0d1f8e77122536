<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAzioni
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabConAzioni = New System.Windows.Forms.TabControl()
        Me.PagAzioni = New System.Windows.Forms.TabPage()
        Me.btnTestoPrivacy = New System.Windows.Forms.Button()
        Me.HtmlEditor1 = New WinHtmlEditor.HtmlEditor()
        Me.dtDataEvasione = New System.Windows.Forms.DateTimePicker()
        Me.lblDataEvasione = New System.Windows.Forms.Label()
        Me.lblEsito = New System.Windows.Forms.Label()
        Me.txtEsitoAzione = New System.Windows.Forms.TextBox()
        Me.lblOggetto = New System.Windows.Forms.Label()
        Me.txtOggetto = New System.Windows.Forms.TextBox()
        Me.dtDataAzione = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSelTesto = New System.Windows.Forms.Button()
        Me.btnSelDest = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTesto = New System.Windows.Forms.TextBox()
        Me.lbltipoazione = New System.Windows.Forms.Label()
        Me.cboTipologia = New System.Windows.Forms.ComboBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.txtDestinatario = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.PagAllegati = New System.Windows.Forms.TabPage()
        Me.dgrAllegati = New GridViewStandard()
        Me.txtPercorsoAllegato = New System.Windows.Forms.TextBox()
        Me.cmdInsAllegato = New System.Windows.Forms.Button()
        Me.ofdCaricaAllegato = New System.Windows.Forms.OpenFileDialog()
        Me.TabConAzioni.SuspendLayout()
        Me.PagAzioni.SuspendLayout()
        Me.PagAllegati.SuspendLayout()
        CType(Me.dgrAllegati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabConAzioni
        '
        Me.TabConAzioni.Controls.Add(Me.PagAzioni)
        Me.TabConAzioni.Controls.Add(Me.PagAllegati)
        Me.TabConAzioni.Location = New System.Drawing.Point(1, 4)
        Me.TabConAzioni.Name = "TabConAzioni"
        Me.TabConAzioni.SelectedIndex = 0
        Me.TabConAzioni.Size = New System.Drawing.Size(703, 525)
        Me.TabConAzioni.TabIndex = 999
        '
        'PagAzioni
        '
        Me.PagAzioni.Controls.Add(Me.btnTestoPrivacy)
        Me.PagAzioni.Controls.Add(Me.HtmlEditor1)
        Me.PagAzioni.Controls.Add(Me.dtDataEvasione)
        Me.PagAzioni.Controls.Add(Me.lblDataEvasione)
        Me.PagAzioni.Controls.Add(Me.lblEsito)
        Me.PagAzioni.Controls.Add(Me.txtEsitoAzione)
        Me.PagAzioni.Controls.Add(Me.lblOggetto)
        Me.PagAzioni.Controls.Add(Me.txtOggetto)
        Me.PagAzioni.Controls.Add(Me.dtDataAzione)
        Me.PagAzioni.Controls.Add(Me.Label3)
        Me.PagAzioni.Controls.Add(Me.btnSelTesto)
        Me.PagAzioni.Controls.Add(Me.btnSelDest)
        Me.PagAzioni.Controls.Add(Me.Label2)
        Me.PagAzioni.Controls.Add(Me.txtTesto)
        Me.PagAzioni.Controls.Add(Me.lbltipoazione)
        Me.PagAzioni.Controls.Add(Me.cboTipologia)
        Me.PagAzioni.Controls.Add(Me.btnAnnulla)
        Me.PagAzioni.Controls.Add(Me.cmdSaveIndirizzi)
        Me.PagAzioni.Controls.Add(Me.lblDescrizione)
        Me.PagAzioni.Controls.Add(Me.txtDestinatario)
        Me.PagAzioni.Controls.Add(Me.Label1)
        Me.PagAzioni.Controls.Add(Me.txtNome)
        Me.PagAzioni.Location = New System.Drawing.Point(4, 22)
        Me.PagAzioni.Name = "PagAzioni"
        Me.PagAzioni.Padding = New System.Windows.Forms.Padding(3)
        Me.PagAzioni.Size = New System.Drawing.Size(695, 499)
        Me.PagAzioni.TabIndex = 0
        Me.PagAzioni.Text = "Azioni"
        Me.PagAzioni.UseVisualStyleBackColor = True
        '
        'btnTestoPrivacy
        '
        Me.btnTestoPrivacy.BackColor = System.Drawing.Color.Crimson
        Me.btnTestoPrivacy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTestoPrivacy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTestoPrivacy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestoPrivacy.ForeColor = System.Drawing.Color.White
        Me.btnTestoPrivacy.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTestoPrivacy.Location = New System.Drawing.Point(7, 199)
        Me.btnTestoPrivacy.Name = "btnTestoPrivacy"
        Me.btnTestoPrivacy.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnTestoPrivacy.Size = New System.Drawing.Size(74, 52)
        Me.btnTestoPrivacy.TabIndex = 175
        Me.btnTestoPrivacy.Text = "Inserisci Testo Privacy"
        Me.btnTestoPrivacy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTestoPrivacy.UseVisualStyleBackColor = False
        '
        'HtmlEditor1
        '
        Me.HtmlEditor1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.HtmlEditor1.BodyInnerHTML = Nothing
        Me.HtmlEditor1.BodyInnerText = Nothing
        Me.HtmlEditor1.EnterToBR = False
        Me.HtmlEditor1.FontSize = CType(2, WinHtmlEditor.FontSize)
        Me.HtmlEditor1.Location = New System.Drawing.Point(89, 168)
        Me.HtmlEditor1.Name = "HtmlEditor1"
        Me.HtmlEditor1.ShowStatusBar = True
        Me.HtmlEditor1.ShowToolBar = True
        Me.HtmlEditor1.ShowWb = True
        Me.HtmlEditor1.Size = New System.Drawing.Size(568, 250)
        Me.HtmlEditor1.TabIndex = 173
        Me.HtmlEditor1.WebBrowserShortcutsEnabled = True
        '
        'dtDataEvasione
        '
        Me.dtDataEvasione.Checked = False
        Me.dtDataEvasione.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtDataEvasione.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDataEvasione.Location = New System.Drawing.Point(89, 454)
        Me.dtDataEvasione.Name = "dtDataEvasione"
        Me.dtDataEvasione.ShowCheckBox = True
        Me.dtDataEvasione.Size = New System.Drawing.Size(150, 20)
        Me.dtDataEvasione.TabIndex = 172
        Me.dtDataEvasione.Visible = False
        '
        'lblDataEvasione
        '
        Me.lblDataEvasione.AutoSize = True
        Me.lblDataEvasione.Location = New System.Drawing.Point(8, 457)
        Me.lblDataEvasione.Name = "lblDataEvasione"
        Me.lblDataEvasione.Size = New System.Drawing.Size(77, 13)
        Me.lblDataEvasione.TabIndex = 171
        Me.lblDataEvasione.Text = "Data Evasione"
        Me.lblDataEvasione.Visible = False
        '
        'lblEsito
        '
        Me.lblEsito.AutoSize = True
        Me.lblEsito.Location = New System.Drawing.Point(55, 429)
        Me.lblEsito.Name = "lblEsito"
        Me.lblEsito.Size = New System.Drawing.Size(30, 13)
        Me.lblEsito.TabIndex = 170
        Me.lblEsito.Text = "Esito"
        Me.lblEsito.Visible = False
        '
        'txtEsitoAzione
        '
        Me.txtEsitoAzione.BackColor = System.Drawing.Color.White
        Me.txtEsitoAzione.Location = New System.Drawing.Point(89, 426)
        Me.txtEsitoAzione.MaxLength = 250
        Me.txtEsitoAzione.Name = "txtEsitoAzione"
        Me.txtEsitoAzione.Size = New System.Drawing.Size(568, 20)
        Me.txtEsitoAzione.TabIndex = 169
        Me.txtEsitoAzione.Visible = False
        '
        'lblOggetto
        '
        Me.lblOggetto.AutoSize = True
        Me.lblOggetto.Location = New System.Drawing.Point(40, 143)
        Me.lblOggetto.Name = "lblOggetto"
        Me.lblOggetto.Size = New System.Drawing.Size(45, 13)
        Me.lblOggetto.TabIndex = 168
        Me.lblOggetto.Text = "Oggetto"
        '
        'txtOggetto
        '
        Me.txtOggetto.BackColor = System.Drawing.Color.White
        Me.txtOggetto.Location = New System.Drawing.Point(89, 140)
        Me.txtOggetto.MaxLength = 250
        Me.txtOggetto.Name = "txtOggetto"
        Me.txtOggetto.Size = New System.Drawing.Size(568, 20)
        Me.txtOggetto.TabIndex = 167
        '
        'dtDataAzione
        '
        Me.dtDataAzione.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtDataAzione.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDataAzione.Location = New System.Drawing.Point(507, 11)
        Me.dtDataAzione.Name = "dtDataAzione"
        Me.dtDataAzione.Size = New System.Drawing.Size(150, 20)
        Me.dtDataAzione.TabIndex = 166
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(471, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "Data"
        '
        'btnSelTesto
        '
        Me.btnSelTesto.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSelTesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelTesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSelTesto.ForeColor = System.Drawing.Color.White
        Me.btnSelTesto.Location = New System.Drawing.Point(659, 168)
        Me.btnSelTesto.Name = "btnSelTesto"
        Me.btnSelTesto.Size = New System.Drawing.Size(26, 21)
        Me.btnSelTesto.TabIndex = 164
        Me.btnSelTesto.Text = "..."
        Me.btnSelTesto.UseVisualStyleBackColor = False
        '
        'btnSelDest
        '
        Me.btnSelDest.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSelDest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSelDest.ForeColor = System.Drawing.Color.White
        Me.btnSelDest.Location = New System.Drawing.Point(659, 68)
        Me.btnSelDest.Name = "btnSelDest"
        Me.btnSelDest.Size = New System.Drawing.Size(26, 21)
        Me.btnSelDest.TabIndex = 155
        Me.btnSelDest.Text = "..."
        Me.btnSelDest.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 171)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "Testo"
        '
        'txtTesto
        '
        Me.txtTesto.BackColor = System.Drawing.Color.White
        Me.txtTesto.Location = New System.Drawing.Point(89, 168)
        Me.txtTesto.MaxLength = 8000
        Me.txtTesto.Multiline = True
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTesto.Size = New System.Drawing.Size(568, 250)
        Me.txtTesto.TabIndex = 156
        '
        'lbltipoazione
        '
        Me.lbltipoazione.AutoSize = True
        Me.lbltipoazione.Location = New System.Drawing.Point(35, 14)
        Me.lbltipoazione.Name = "lbltipoazione"
        Me.lbltipoazione.Size = New System.Drawing.Size(50, 13)
        Me.lbltipoazione.TabIndex = 162
        Me.lbltipoazione.Text = "Tipologia"
        '
        'cboTipologia
        '
        Me.cboTipologia.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTipologia.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTipologia.BackColor = System.Drawing.Color.White
        Me.cboTipologia.Location = New System.Drawing.Point(89, 11)
        Me.cboTipologia.MaxDropDownItems = 3
        Me.cboTipologia.Name = "cboTipologia"
        Me.cboTipologia.Size = New System.Drawing.Size(242, 21)
        Me.cboTipologia.TabIndex = 153
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(474, 464)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(92, 25)
        Me.btnAnnulla.TabIndex = 158
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveIndirizzi.ForeColor = System.Drawing.Color.White
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(566, 464)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(91, 25)
        Me.cmdSaveIndirizzi.TabIndex = 157
        Me.cmdSaveIndirizzi.Text = "Inserisci"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = False
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(28, 71)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(57, 13)
        Me.lblDescrizione.TabIndex = 161
        Me.lblDescrizione.Text = "Destinatari"
        '
        'txtDestinatario
        '
        Me.txtDestinatario.BackColor = System.Drawing.Color.White
        Me.txtDestinatario.Location = New System.Drawing.Point(89, 68)
        Me.txtDestinatario.MaxLength = 15000
        Me.txtDestinatario.Multiline = True
        Me.txtDestinatario.Name = "txtDestinatario"
        Me.txtDestinatario.ReadOnly = True
        Me.txtDestinatario.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDestinatario.Size = New System.Drawing.Size(568, 64)
        Me.txtDestinatario.TabIndex = 159
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 160
        Me.Label1.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Location = New System.Drawing.Point(89, 40)
        Me.txtNome.MaxLength = 150
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(568, 20)
        Me.txtNome.TabIndex = 154
        '
        'PagAllegati
        '
        Me.PagAllegati.Controls.Add(Me.dgrAllegati)
        Me.PagAllegati.Controls.Add(Me.txtPercorsoAllegato)
        Me.PagAllegati.Controls.Add(Me.cmdInsAllegato)
        Me.PagAllegati.Location = New System.Drawing.Point(4, 22)
        Me.PagAllegati.Name = "PagAllegati"
        Me.PagAllegati.Padding = New System.Windows.Forms.Padding(3)
        Me.PagAllegati.Size = New System.Drawing.Size(695, 499)
        Me.PagAllegati.TabIndex = 1
        Me.PagAllegati.Text = "Allegati"
        Me.PagAllegati.UseVisualStyleBackColor = True
        '
        'dgrAllegati
        '
        Me.dgrAllegati.AllowUserToAddRows = False
        Me.dgrAllegati.AllowUserToDeleteRows = False
        Me.dgrAllegati.AllowUserToResizeRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.Beige
        Me.dgrAllegati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.dgrAllegati.BackgroundColor = System.Drawing.Color.White
        Me.dgrAllegati.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrAllegati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgrAllegati.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgrAllegati.Location = New System.Drawing.Point(16, 63)
        Me.dgrAllegati.MultiSelect = False
        Me.dgrAllegati.Name = "dgrAllegati"
        Me.dgrAllegati.ReadOnly = True
        Me.dgrAllegati.RowHeadersVisible = False
        Me.dgrAllegati.RowTemplate.Height = 15
        Me.dgrAllegati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrAllegati.Size = New System.Drawing.Size(672, 387)
        Me.dgrAllegati.StandardTab = True
        Me.dgrAllegati.TabIndex = 144
        '
        'txtPercorsoAllegato
        '
        Me.txtPercorsoAllegato.Location = New System.Drawing.Point(113, 19)
        Me.txtPercorsoAllegato.MaxLength = 25
        Me.txtPercorsoAllegato.Name = "txtPercorsoAllegato"
        Me.txtPercorsoAllegato.Size = New System.Drawing.Size(575, 20)
        Me.txtPercorsoAllegato.TabIndex = 143
        '
        'cmdInsAllegato
        '
        Me.cmdInsAllegato.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdInsAllegato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdInsAllegato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInsAllegato.ForeColor = System.Drawing.Color.White
        Me.cmdInsAllegato.Image = My.Resources.Resources.AddBlue
        Me.cmdInsAllegato.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsAllegato.Location = New System.Drawing.Point(16, 16)
        Me.cmdInsAllegato.Name = "cmdInsAllegato"
        Me.cmdInsAllegato.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdInsAllegato.Size = New System.Drawing.Size(91, 25)
        Me.cmdInsAllegato.TabIndex = 142
        Me.cmdInsAllegato.Text = "Aggiungi"
        Me.cmdInsAllegato.UseVisualStyleBackColor = False
        '
        'ofdCaricaAllegato
        '
        Me.ofdCaricaAllegato.FileName = "OpenFileDialog1"
        '
        'FrmAzioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(705, 530)
        Me.Controls.Add(Me.TabConAzioni)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAzioni"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Azioni"
        Me.TabConAzioni.ResumeLayout(False)
        Me.PagAzioni.ResumeLayout(False)
        Me.PagAzioni.PerformLayout()
        Me.PagAllegati.ResumeLayout(False)
        Me.PagAllegati.PerformLayout()
        CType(Me.dgrAllegati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabConAzioni As System.Windows.Forms.TabControl
    Friend WithEvents PagAzioni As System.Windows.Forms.TabPage
    Friend WithEvents dtDataEvasione As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDataEvasione As System.Windows.Forms.Label
    Friend WithEvents lblEsito As System.Windows.Forms.Label
    Friend WithEvents txtEsitoAzione As System.Windows.Forms.TextBox
    Friend WithEvents lblOggetto As System.Windows.Forms.Label
    Friend WithEvents txtOggetto As System.Windows.Forms.TextBox
    Friend WithEvents dtDataAzione As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSelTesto As System.Windows.Forms.Button
    Friend WithEvents btnSelDest As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTesto As System.Windows.Forms.TextBox
    Friend WithEvents lbltipoazione As System.Windows.Forms.Label
    Friend WithEvents cboTipologia As System.Windows.Forms.ComboBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdSaveIndirizzi As System.Windows.Forms.Button
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents txtDestinatario As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents PagAllegati As System.Windows.Forms.TabPage
    Friend WithEvents txtPercorsoAllegato As System.Windows.Forms.TextBox
    Friend WithEvents cmdInsAllegato As System.Windows.Forms.Button
    Friend WithEvents ofdCaricaAllegato As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dgrAllegati As GridViewStandard
    Friend WithEvents HtmlEditor1 As WinHtmlEditor.HtmlEditor
    Friend WithEvents btnTestoPrivacy As System.Windows.Forms.Button
End Class
