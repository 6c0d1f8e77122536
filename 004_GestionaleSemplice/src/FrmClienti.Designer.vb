<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClienti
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabAnagrafica = New System.Windows.Forms.TabPage()
        Me.TxtCellRiferimento = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboListino = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_FEsuPec = New System.Windows.Forms.CheckBox()
        Me.txt_IDestinatario = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtfax = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtPec = New System.Windows.Forms.TextBox()
        Me.lblPec = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.txtSito = New System.Windows.Forms.TextBox()
        Me.lblWebsite = New System.Windows.Forms.Label()
        Me.grpIndirizzi = New System.Windows.Forms.GroupBox()
        Me.txtTelAdd = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCellAdd = New System.Windows.Forms.TextBox()
        Me.txtCognomeAdd = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNomeAdd = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRagSocAdd = New System.Windows.Forms.TextBox()
        Me.txtCodFiscAdd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPivaAdd = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtIndirizzo1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.OptFatturazione = New System.Windows.Forms.RadioButton()
        Me.OptSpedizione = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgrIndirizzi = New GestionaleSemplice.GridViewStandard()
        Me.cmdSaveIndirizzi = New System.Windows.Forms.Button()
        Me.CboNazione = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.txtNoteIndirizzoIndirizzi = New System.Windows.Forms.TextBox()
        Me.txtCapIndirizzi = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CboComRes = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtProvIndirizzi = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlTitoloGenere = New System.Windows.Forms.Panel()
        Me.cboTitolo = New System.Windows.Forms.ComboBox()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblDenominazione = New System.Windows.Forms.Label()
        Me.pnlNomeCognome = New System.Windows.Forms.Panel()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlDitta = New System.Windows.Forms.Panel()
        Me.lblRagSoc = New System.Windows.Forms.Label()
        Me.txtRagioneSociale = New System.Windows.Forms.TextBox()
        Me.cboTipologia = New System.Windows.Forms.ComboBox()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.TabControl.SuspendLayout()
        Me.TabAnagrafica.SuspendLayout()
        Me.grpIndirizzi.SuspendLayout()
        CType(Me.dgrIndirizzi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTitoloGenere.SuspendLayout()
        Me.pnlNomeCognome.SuspendLayout()
        Me.pnlDitta.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Image = My.Resources.Resources.salva2
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(722, 614)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(144, 25)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.TabAnagrafica)
        Me.TabControl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(12, 4)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(882, 671)
        Me.TabControl.TabIndex = 0
        '
        'TabAnagrafica
        '
        Me.TabAnagrafica.AutoScroll = True
        Me.TabAnagrafica.Controls.Add(Me.TxtCellRiferimento)
        Me.TabAnagrafica.Controls.Add(Me.Label7)
        Me.TabAnagrafica.Controls.Add(Me.cboListino)
        Me.TabAnagrafica.Controls.Add(Me.Label3)
        Me.TabAnagrafica.Controls.Add(Me.cmdSave)
        Me.TabAnagrafica.Controls.Add(Me.Chk_FEsuPec)
        Me.TabAnagrafica.Controls.Add(Me.txt_IDestinatario)
        Me.TabAnagrafica.Controls.Add(Me.Label12)
        Me.TabAnagrafica.Controls.Add(Me.txtNote)
        Me.TabAnagrafica.Controls.Add(Me.lblNote)
        Me.TabAnagrafica.Controls.Add(Me.txtfax)
        Me.TabAnagrafica.Controls.Add(Me.lblFax)
        Me.TabAnagrafica.Controls.Add(Me.txtPec)
        Me.TabAnagrafica.Controls.Add(Me.lblPec)
        Me.TabAnagrafica.Controls.Add(Me.txtEmail)
        Me.TabAnagrafica.Controls.Add(Me.lblMail)
        Me.TabAnagrafica.Controls.Add(Me.txtSito)
        Me.TabAnagrafica.Controls.Add(Me.lblWebsite)
        Me.TabAnagrafica.Controls.Add(Me.grpIndirizzi)
        Me.TabAnagrafica.Controls.Add(Me.pnlTitoloGenere)
        Me.TabAnagrafica.Controls.Add(Me.pnlNomeCognome)
        Me.TabAnagrafica.Controls.Add(Me.pnlDitta)
        Me.TabAnagrafica.Controls.Add(Me.cboTipologia)
        Me.TabAnagrafica.Controls.Add(Me.lblTipologia)
        Me.TabAnagrafica.Location = New System.Drawing.Point(4, 22)
        Me.TabAnagrafica.Name = "TabAnagrafica"
        Me.TabAnagrafica.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAnagrafica.Size = New System.Drawing.Size(874, 645)
        Me.TabAnagrafica.TabIndex = 0
        Me.TabAnagrafica.Text = "Anagrafica"
        Me.TabAnagrafica.UseVisualStyleBackColor = True
        '
        'TxtCellRiferimento
        '
        Me.TxtCellRiferimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCellRiferimento.Location = New System.Drawing.Point(110, 117)
        Me.TxtCellRiferimento.MaxLength = 31
        Me.TxtCellRiferimento.Name = "TxtCellRiferimento"
        Me.TxtCellRiferimento.Size = New System.Drawing.Size(173, 21)
        Me.TxtCellRiferimento.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(36, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 176
        Me.Label7.Text = "Cel. per SMS"
        '
        'cboListino
        '
        Me.cboListino.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboListino.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboListino.BackColor = System.Drawing.Color.White
        Me.cboListino.FormattingEnabled = True
        Me.cboListino.Location = New System.Drawing.Point(624, 26)
        Me.cboListino.Name = "cboListino"
        Me.cboListino.Size = New System.Drawing.Size(236, 21)
        Me.cboListino.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(573, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Listino"
        '
        'Chk_FEsuPec
        '
        Me.Chk_FEsuPec.AutoSize = True
        Me.Chk_FEsuPec.Location = New System.Drawing.Point(468, 145)
        Me.Chk_FEsuPec.Name = "Chk_FEsuPec"
        Me.Chk_FEsuPec.Size = New System.Drawing.Size(150, 17)
        Me.Chk_FEsuPec.TabIndex = 11
        Me.Chk_FEsuPec.Text = "Fattura Elettronica su Pec"
        Me.Chk_FEsuPec.UseVisualStyleBackColor = True
        '
        'txt_IDestinatario
        '
        Me.txt_IDestinatario.BackColor = System.Drawing.Color.Yellow
        Me.txt_IDestinatario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_IDestinatario.Location = New System.Drawing.Point(804, 114)
        Me.txt_IDestinatario.MaxLength = 7
        Me.txt_IDestinatario.Name = "txt_IDestinatario"
        Me.txt_IDestinatario.Size = New System.Drawing.Size(56, 21)
        Me.txt_IDestinatario.TabIndex = 12
        Me.txt_IDestinatario.Text = "0000000"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(667, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(131, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Identificativo Destinatario"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(624, 67)
        Me.txtNote.MaxLength = 512
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(236, 39)
        Me.txtNote.TabIndex = 10
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(552, 70)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(66, 13)
        Me.lblNote.TabIndex = 61
        Me.lblNote.Text = "Note Cliente"
        '
        'txtfax
        '
        Me.txtfax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfax.Location = New System.Drawing.Point(329, 114)
        Me.txtfax.MaxLength = 31
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(167, 21)
        Me.txtfax.TabIndex = 7
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFax.Location = New System.Drawing.Point(298, 122)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(25, 13)
        Me.lblFax.TabIndex = 98
        Me.lblFax.Text = "Fax"
        '
        'txtPec
        '
        Me.txtPec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPec.Location = New System.Drawing.Point(670, 142)
        Me.txtPec.MaxLength = 128
        Me.txtPec.Name = "txtPec"
        Me.txtPec.Size = New System.Drawing.Size(192, 21)
        Me.txtPec.TabIndex = 13
        '
        'lblPec
        '
        Me.lblPec.AutoSize = True
        Me.lblPec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPec.Location = New System.Drawing.Point(641, 146)
        Me.lblPec.Name = "lblPec"
        Me.lblPec.Size = New System.Drawing.Size(26, 13)
        Me.lblPec.TabIndex = 94
        Me.lblPec.Text = "PEC"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(110, 146)
        Me.txtEmail.MaxLength = 128
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(220, 21)
        Me.txtEmail.TabIndex = 8
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(73, 154)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(31, 13)
        Me.lblMail.TabIndex = 92
        Me.lblMail.Text = "Email"
        '
        'txtSito
        '
        Me.txtSito.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSito.Location = New System.Drawing.Point(670, 165)
        Me.txtSito.MaxLength = 128
        Me.txtSito.Name = "txtSito"
        Me.txtSito.Size = New System.Drawing.Size(192, 21)
        Me.txtSito.TabIndex = 14
        '
        'lblWebsite
        '
        Me.lblWebsite.AutoSize = True
        Me.lblWebsite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebsite.Location = New System.Drawing.Point(639, 173)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.Size = New System.Drawing.Size(25, 13)
        Me.lblWebsite.TabIndex = 90
        Me.lblWebsite.Text = "Sito"
        '
        'grpIndirizzi
        '
        Me.grpIndirizzi.Controls.Add(Me.txtTelAdd)
        Me.grpIndirizzi.Controls.Add(Me.Label17)
        Me.grpIndirizzi.Controls.Add(Me.Label18)
        Me.grpIndirizzi.Controls.Add(Me.txtCellAdd)
        Me.grpIndirizzi.Controls.Add(Me.txtCognomeAdd)
        Me.grpIndirizzi.Controls.Add(Me.Label16)
        Me.grpIndirizzi.Controls.Add(Me.Label15)
        Me.grpIndirizzi.Controls.Add(Me.txtNomeAdd)
        Me.grpIndirizzi.Controls.Add(Me.Label14)
        Me.grpIndirizzi.Controls.Add(Me.txtRagSocAdd)
        Me.grpIndirizzi.Controls.Add(Me.txtCodFiscAdd)
        Me.grpIndirizzi.Controls.Add(Me.Label4)
        Me.grpIndirizzi.Controls.Add(Me.txtPivaAdd)
        Me.grpIndirizzi.Controls.Add(Me.Label11)
        Me.grpIndirizzi.Controls.Add(Me.txtIndirizzo1)
        Me.grpIndirizzi.Controls.Add(Me.Label13)
        Me.grpIndirizzi.Controls.Add(Me.OptFatturazione)
        Me.grpIndirizzi.Controls.Add(Me.OptSpedizione)
        Me.grpIndirizzi.Controls.Add(Me.Label5)
        Me.grpIndirizzi.Controls.Add(Me.dgrIndirizzi)
        Me.grpIndirizzi.Controls.Add(Me.cmdSaveIndirizzi)
        Me.grpIndirizzi.Controls.Add(Me.CboNazione)
        Me.grpIndirizzi.Controls.Add(Me.Label8)
        Me.grpIndirizzi.Controls.Add(Me.btnAnnulla)
        Me.grpIndirizzi.Controls.Add(Me.txtNoteIndirizzoIndirizzi)
        Me.grpIndirizzi.Controls.Add(Me.txtCapIndirizzi)
        Me.grpIndirizzi.Controls.Add(Me.Label9)
        Me.grpIndirizzi.Controls.Add(Me.CboComRes)
        Me.grpIndirizzi.Controls.Add(Me.Label6)
        Me.grpIndirizzi.Controls.Add(Me.txtProvIndirizzi)
        Me.grpIndirizzi.Controls.Add(Me.Label10)
        Me.grpIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpIndirizzi.Location = New System.Drawing.Point(6, 196)
        Me.grpIndirizzi.Name = "grpIndirizzi"
        Me.grpIndirizzi.Size = New System.Drawing.Size(860, 412)
        Me.grpIndirizzi.TabIndex = 15
        Me.grpIndirizzi.TabStop = False
        Me.grpIndirizzi.Text = "Indirizzi"
        '
        'txtTelAdd
        '
        Me.txtTelAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelAdd.Location = New System.Drawing.Point(60, 213)
        Me.txtTelAdd.MaxLength = 31
        Me.txtTelAdd.Name = "txtTelAdd"
        Me.txtTelAdd.Size = New System.Drawing.Size(173, 21)
        Me.txtTelAdd.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(28, 216)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 13)
        Me.Label17.TabIndex = 174
        Me.Label17.Text = "Tel."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(253, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 173
        Me.Label18.Text = "Cell."
        '
        'txtCellAdd
        '
        Me.txtCellAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCellAdd.Location = New System.Drawing.Point(287, 213)
        Me.txtCellAdd.MaxLength = 31
        Me.txtCellAdd.Name = "txtCellAdd"
        Me.txtCellAdd.Size = New System.Drawing.Size(175, 21)
        Me.txtCellAdd.TabIndex = 11
        '
        'txtCognomeAdd
        '
        Me.txtCognomeAdd.BackColor = System.Drawing.Color.Yellow
        Me.txtCognomeAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCognomeAdd.Location = New System.Drawing.Point(292, 38)
        Me.txtCognomeAdd.MaxLength = 200
        Me.txtCognomeAdd.Name = "txtCognomeAdd"
        Me.txtCognomeAdd.Size = New System.Drawing.Size(169, 21)
        Me.txtCognomeAdd.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(234, 41)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 170
        Me.Label16.Text = "Cognome"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(19, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 168
        Me.Label15.Text = "Nome"
        '
        'txtNomeAdd
        '
        Me.txtNomeAdd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNomeAdd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtNomeAdd.BackColor = System.Drawing.Color.Yellow
        Me.txtNomeAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeAdd.Location = New System.Drawing.Point(59, 39)
        Me.txtNomeAdd.MaxLength = 200
        Me.txtNomeAdd.Name = "txtNomeAdd"
        Me.txtNomeAdd.Size = New System.Drawing.Size(159, 21)
        Me.txtNomeAdd.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 165
        Me.Label14.Text = "Rag. Soc."
        '
        'txtRagSocAdd
        '
        Me.txtRagSocAdd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRagSocAdd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtRagSocAdd.BackColor = System.Drawing.Color.Yellow
        Me.txtRagSocAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRagSocAdd.Location = New System.Drawing.Point(60, 65)
        Me.txtRagSocAdd.MaxLength = 200
        Me.txtRagSocAdd.Name = "txtRagSocAdd"
        Me.txtRagSocAdd.Size = New System.Drawing.Size(402, 21)
        Me.txtRagSocAdd.TabIndex = 4
        '
        'txtCodFiscAdd
        '
        Me.txtCodFiscAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodFiscAdd.Location = New System.Drawing.Point(295, 94)
        Me.txtCodFiscAdd.MaxLength = 16
        Me.txtCodFiscAdd.Name = "txtCodFiscAdd"
        Me.txtCodFiscAdd.Size = New System.Drawing.Size(167, 21)
        Me.txtCodFiscAdd.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(227, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 164
        Me.Label4.Text = "Cod.Fiscale"
        '
        'txtPivaAdd
        '
        Me.txtPivaAdd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPivaAdd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtPivaAdd.BackColor = System.Drawing.Color.White
        Me.txtPivaAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPivaAdd.Location = New System.Drawing.Point(59, 94)
        Me.txtPivaAdd.MaxLength = 11
        Me.txtPivaAdd.Name = "txtPivaAdd"
        Me.txtPivaAdd.Size = New System.Drawing.Size(167, 21)
        Me.txtPivaAdd.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 161
        Me.Label11.Text = "P. IVA"
        '
        'txtIndirizzo1
        '
        Me.txtIndirizzo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzo1.Location = New System.Drawing.Point(60, 157)
        Me.txtIndirizzo1.MaxLength = 160
        Me.txtIndirizzo1.Name = "txtIndirizzo1"
        Me.txtIndirizzo1.Size = New System.Drawing.Size(402, 21)
        Me.txtIndirizzo1.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 160
        Me.Label13.Text = "Indirizzo"
        '
        'OptFatturazione
        '
        Me.OptFatturazione.AutoSize = True
        Me.OptFatturazione.Checked = True
        Me.OptFatturazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFatturazione.Location = New System.Drawing.Point(56, 16)
        Me.OptFatturazione.Name = "OptFatturazione"
        Me.OptFatturazione.Size = New System.Drawing.Size(95, 17)
        Me.OptFatturazione.TabIndex = 0
        Me.OptFatturazione.TabStop = True
        Me.OptFatturazione.Text = "Fatturazione"
        Me.OptFatturazione.UseVisualStyleBackColor = True
        '
        'OptSpedizione
        '
        Me.OptSpedizione.AutoSize = True
        Me.OptSpedizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSpedizione.Location = New System.Drawing.Point(157, 16)
        Me.OptSpedizione.Name = "OptSpedizione"
        Me.OptSpedizione.Size = New System.Drawing.Size(87, 17)
        Me.OptSpedizione.TabIndex = 1
        Me.OptSpedizione.Text = "Spedizione"
        Me.OptSpedizione.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Nazione"
        '
        'dgrIndirizzi
        '
        Me.dgrIndirizzi.AllowUserToAddRows = False
        Me.dgrIndirizzi.AllowUserToDeleteRows = False
        Me.dgrIndirizzi.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.dgrIndirizzi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgrIndirizzi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgrIndirizzi.BackgroundColor = System.Drawing.Color.White
        Me.dgrIndirizzi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrIndirizzi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrIndirizzi.Location = New System.Drawing.Point(10, 262)
        Me.dgrIndirizzi.MultiSelect = False
        Me.dgrIndirizzi.Name = "dgrIndirizzi"
        Me.dgrIndirizzi.ReadOnly = True
        Me.dgrIndirizzi.RowHeadersVisible = False
        Me.dgrIndirizzi.RowTemplate.Height = 15
        Me.dgrIndirizzi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrIndirizzi.Size = New System.Drawing.Size(844, 134)
        Me.dgrIndirizzi.StandardTab = True
        Me.dgrIndirizzi.TabIndex = 0
        '
        'cmdSaveIndirizzi
        '
        Me.cmdSaveIndirizzi.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSaveIndirizzi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSaveIndirizzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveIndirizzi.ForeColor = System.Drawing.Color.White
        Me.cmdSaveIndirizzi.Image = My.Resources.Resources.AddBlue
        Me.cmdSaveIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveIndirizzi.Location = New System.Drawing.Point(721, 220)
        Me.cmdSaveIndirizzi.Name = "cmdSaveIndirizzi"
        Me.cmdSaveIndirizzi.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.cmdSaveIndirizzi.Size = New System.Drawing.Size(124, 25)
        Me.cmdSaveIndirizzi.TabIndex = 13
        Me.cmdSaveIndirizzi.Text = "Aggiungi"
        Me.cmdSaveIndirizzi.UseVisualStyleBackColor = False
        '
        'CboNazione
        '
        Me.CboNazione.BackColor = System.Drawing.Color.Yellow
        Me.CboNazione.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboNazione.FormattingEnabled = True
        Me.CboNazione.Items.AddRange(New Object() {"Sig.", "Sig.ra", "Dott.", "Dott.ssa", "Ing.", "Rag.", "Geom.", "Avv."})
        Me.CboNazione.Location = New System.Drawing.Point(60, 129)
        Me.CboNazione.MaxLength = 10
        Me.CboNazione.Name = "CboNazione"
        Me.CboNazione.Size = New System.Drawing.Size(236, 21)
        Me.CboNazione.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(566, 194)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "CAP"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnulla.ForeColor = System.Drawing.Color.White
        Me.btnAnnulla.Image = My.Resources.Resources.cancella
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnnulla.Location = New System.Drawing.Point(611, 220)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnAnnulla.Size = New System.Drawing.Size(107, 25)
        Me.btnAnnulla.TabIndex = 14
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'txtNoteIndirizzoIndirizzi
        '
        Me.txtNoteIndirizzoIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoteIndirizzoIndirizzi.Location = New System.Drawing.Point(600, 38)
        Me.txtNoteIndirizzoIndirizzi.MaxLength = 255
        Me.txtNoteIndirizzoIndirizzi.Multiline = True
        Me.txtNoteIndirizzoIndirizzi.Name = "txtNoteIndirizzoIndirizzi"
        Me.txtNoteIndirizzoIndirizzi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteIndirizzoIndirizzi.Size = New System.Drawing.Size(245, 112)
        Me.txtNoteIndirizzoIndirizzi.TabIndex = 12
        '
        'txtCapIndirizzi
        '
        Me.txtCapIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCapIndirizzi.Location = New System.Drawing.Point(600, 185)
        Me.txtCapIndirizzi.MaxLength = 5
        Me.txtCapIndirizzi.Name = "txtCapIndirizzi"
        Me.txtCapIndirizzi.Size = New System.Drawing.Size(70, 21)
        Me.txtCapIndirizzi.TabIndex = 13
        Me.txtCapIndirizzi.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 189)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "Città"
        '
        'CboComRes
        '
        Me.CboComRes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboComRes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboComRes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboComRes.FormattingEnabled = True
        Me.CboComRes.Location = New System.Drawing.Point(60, 187)
        Me.CboComRes.Name = "CboComRes"
        Me.CboComRes.Size = New System.Drawing.Size(402, 21)
        Me.CboComRes.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(521, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Note Indirizzo"
        '
        'txtProvIndirizzi
        '
        Me.txtProvIndirizzi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvIndirizzi.Location = New System.Drawing.Point(730, 186)
        Me.txtProvIndirizzi.MaxLength = 2
        Me.txtProvIndirizzi.Name = "txtProvIndirizzi"
        Me.txtProvIndirizzi.Size = New System.Drawing.Size(36, 21)
        Me.txtProvIndirizzi.TabIndex = 14
        Me.txtProvIndirizzi.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(691, 193)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Prov."
        '
        'pnlTitoloGenere
        '
        Me.pnlTitoloGenere.Controls.Add(Me.cboTitolo)
        Me.pnlTitoloGenere.Controls.Add(Me.lblTitolo)
        Me.pnlTitoloGenere.Controls.Add(Me.lblDenominazione)
        Me.pnlTitoloGenere.Location = New System.Drawing.Point(50, 29)
        Me.pnlTitoloGenere.Name = "pnlTitoloGenere"
        Me.pnlTitoloGenere.Size = New System.Drawing.Size(221, 26)
        Me.pnlTitoloGenere.TabIndex = 3
        '
        'cboTitolo
        '
        Me.cboTitolo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTitolo.FormattingEnabled = True
        Me.cboTitolo.Items.AddRange(New Object() {"Sig.", "Sig.ra", "Dott.", "Dott.ssa", "Ing.", "Rag.", "Geom.", "Avv."})
        Me.cboTitolo.Location = New System.Drawing.Point(61, 2)
        Me.cboTitolo.MaxLength = 10
        Me.cboTitolo.Name = "cboTitolo"
        Me.cboTitolo.Size = New System.Drawing.Size(128, 21)
        Me.cboTitolo.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(16, 7)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(33, 13)
        Me.lblTitolo.TabIndex = 5
        Me.lblTitolo.Text = "Titolo"
        '
        'lblDenominazione
        '
        Me.lblDenominazione.AutoSize = True
        Me.lblDenominazione.Location = New System.Drawing.Point(9, 26)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(0, 13)
        Me.lblDenominazione.TabIndex = 4
        '
        'pnlNomeCognome
        '
        Me.pnlNomeCognome.Controls.Add(Me.txtCognome)
        Me.pnlNomeCognome.Controls.Add(Me.Label1)
        Me.pnlNomeCognome.Controls.Add(Me.txtNome)
        Me.pnlNomeCognome.Controls.Add(Me.Label2)
        Me.pnlNomeCognome.Location = New System.Drawing.Point(50, 52)
        Me.pnlNomeCognome.Name = "pnlNomeCognome"
        Me.pnlNomeCognome.Size = New System.Drawing.Size(448, 27)
        Me.pnlNomeCognome.TabIndex = 4
        '
        'txtCognome
        '
        Me.txtCognome.BackColor = System.Drawing.Color.Yellow
        Me.txtCognome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCognome.Location = New System.Drawing.Point(279, 3)
        Me.txtCognome.MaxLength = 200
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(167, 21)
        Me.txtCognome.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtNome.BackColor = System.Drawing.Color.Yellow
        Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(61, 3)
        Me.txtNome.MaxLength = 200
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(159, 21)
        Me.txtNome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(228, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Cognome"
        '
        'pnlDitta
        '
        Me.pnlDitta.Controls.Add(Me.lblRagSoc)
        Me.pnlDitta.Controls.Add(Me.txtRagioneSociale)
        Me.pnlDitta.Location = New System.Drawing.Point(50, 79)
        Me.pnlDitta.Name = "pnlDitta"
        Me.pnlDitta.Size = New System.Drawing.Size(450, 27)
        Me.pnlDitta.TabIndex = 5
        '
        'lblRagSoc
        '
        Me.lblRagSoc.AutoSize = True
        Me.lblRagSoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRagSoc.Location = New System.Drawing.Point(3, 3)
        Me.lblRagSoc.Name = "lblRagSoc"
        Me.lblRagSoc.Size = New System.Drawing.Size(54, 13)
        Me.lblRagSoc.TabIndex = 0
        Me.lblRagSoc.Text = "Rag. Soc."
        '
        'txtRagioneSociale
        '
        Me.txtRagioneSociale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRagioneSociale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.txtRagioneSociale.BackColor = System.Drawing.Color.Yellow
        Me.txtRagioneSociale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRagioneSociale.Location = New System.Drawing.Point(61, 3)
        Me.txtRagioneSociale.MaxLength = 200
        Me.txtRagioneSociale.Name = "txtRagioneSociale"
        Me.txtRagioneSociale.Size = New System.Drawing.Size(384, 21)
        Me.txtRagioneSociale.TabIndex = 0
        '
        'cboTipologia
        '
        Me.cboTipologia.BackColor = System.Drawing.Color.Yellow
        Me.cboTipologia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipologia.FormattingEnabled = True
        Me.cboTipologia.Items.AddRange(New Object() {"Privato", "Ditta Individuale", "Società"})
        Me.cboTipologia.Location = New System.Drawing.Point(110, 5)
        Me.cboTipologia.Name = "cboTipologia"
        Me.cboTipologia.Size = New System.Drawing.Size(159, 21)
        Me.cboTipologia.TabIndex = 0
        '
        'lblTipologia
        '
        Me.lblTipologia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipologia.Location = New System.Drawing.Point(47, 8)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.Size = New System.Drawing.Size(50, 13)
        Me.lblTipologia.TabIndex = 2
        Me.lblTipologia.Text = "Tipologia"
        '
        'FrmClienti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(894, 687)
        Me.Controls.Add(Me.TabControl)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmClienti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clienti"
        Me.TabControl.ResumeLayout(False)
        Me.TabAnagrafica.ResumeLayout(False)
        Me.TabAnagrafica.PerformLayout()
        Me.grpIndirizzi.ResumeLayout(False)
        Me.grpIndirizzi.PerformLayout()
        CType(Me.dgrIndirizzi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTitoloGenere.ResumeLayout(False)
        Me.pnlTitoloGenere.PerformLayout()
        Me.pnlNomeCognome.ResumeLayout(False)
        Me.pnlNomeCognome.PerformLayout()
        Me.pnlDitta.ResumeLayout(False)
        Me.pnlDitta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabAnagrafica As System.Windows.Forms.TabPage
    Friend WithEvents grpIndirizzi As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSaveIndirizzi As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNoteIndirizzoIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtProvIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents txtCapIndirizzi As System.Windows.Forms.TextBox
    Friend WithEvents pnlTitoloGenere As System.Windows.Forms.Panel
    Friend WithEvents cboTitolo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents lblDenominazione As System.Windows.Forms.Label
    Friend WithEvents pnlNomeCognome As System.Windows.Forms.Panel
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlDitta As System.Windows.Forms.Panel
    Friend WithEvents lblRagSoc As System.Windows.Forms.Label
    Friend WithEvents txtRagioneSociale As System.Windows.Forms.TextBox
    Friend WithEvents cboTipologia As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipologia As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtPec As System.Windows.Forms.TextBox
    Friend WithEvents lblPec As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtSito As System.Windows.Forms.TextBox
    Friend WithEvents lblWebsite As System.Windows.Forms.Label
    Friend WithEvents CboComRes As System.Windows.Forms.ComboBox
    Friend WithEvents dgrIndirizzi As GestionaleSemplice.GridViewStandard
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents CboNazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboListino As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_FEsuPec As System.Windows.Forms.CheckBox
    Friend WithEvents txt_IDestinatario As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents OptFatturazione As System.Windows.Forms.RadioButton
    Friend WithEvents OptSpedizione As System.Windows.Forms.RadioButton
    Friend WithEvents txtCognomeAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNomeAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtRagSocAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtCodFiscAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPivaAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTelAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCellAdd As System.Windows.Forms.TextBox
    Friend WithEvents TxtCellRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
