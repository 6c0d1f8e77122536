' Edits one customer and that customer's addresses in a Windows form, then inserts or updates them
' through the GSDataModel context inside one transaction. IdSelCliente sets the mode: 0 means a
' new customer, and a positive value loads that customer on Load and switches the main button to
' update. Addresses are typed into the lower fields and held only in the grid dgrIndirizzi, each
' row carrying its ClsIndirizzi object in hidden column 0, until CmdSave_Click writes them all
' out. Saved addresses the user deletes wait in ListaDelIndirizzi and are removed in the same
' transaction.
Imports System.Data.Entity
Imports GestionaleSempliceDataModels

Public Class FrmClienti

    ''' <summary>
    ''' Esc button built in the IdCliente constructor; it is never placed on the form and only
    ''' serves as CancelButton, so pressing Esc closes the form.
    ''' </summary>
    Private btnEsci As Button

    ''' <summary>
    ''' 0 means a customer not yet saved. Any positive value is the database id to load and update,
    ''' and the insert path sets it once the new customer has its identity.
    ''' </summary>
    Public IdSelCliente As Integer
    ''' <summary>
    ''' -1 means the address fields describe a new row to append. Any other value is the grid row
    ''' being edited in place. ClearIndirizzo resets it to -1.
    ''' </summary>
    Private RowIndexIndirizzo As Integer
    ''' <summary>
    ''' Ids of saved addresses removed from the grid. They are deleted only at the next successful
    ''' CmdSave_Click and then cleared, so a failed save keeps them pending.
    ''' </summary>
    Private ListaDelIndirizzi As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' True while an existing address row is open for editing. CmdSave_Click first tries to store
    ''' that edit and stops if the flag is still set afterwards.
    ''' </summary>
    Private ModificaIndirizzo As Boolean

    Public FormCalled As SupportUtility.IFormElenco


    ''' <summary>
    ''' Fills the nation combo, selects nation 1 as the default and only then attaches the change
    ''' handler, so setting that first default does not run CboNazione_SelectedIndexChanged or load
    ''' the comune list. The comune list is instead loaded lazily on MouseEnter or in FillIndirizzo.
    ''' </summary>
    Sub LoadNazioni()
        LoadCbo.LoadNazioni(CboNazione)
        Utility.SetDropDownValuePair(CboNazione, 1)
        AddHandler CboNazione.SelectedIndexChanged, AddressOf CboNazione_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Binds the price-list combo to the key/value list from RepoListini, showing Value and
    ''' returning Key as SelectedValue.
    ''' </summary>
    Sub LoadListini()
        cboListino.DisplayMember = "Value"
        cboListino.ValueMember = "Key"

        Dim rp As New RepoListini
        cboListino.DataSource = rp.getListaListini
        rp = Nothing
    End Sub

    ''' <summary>
    ''' Shows or hides the panels by customer type. 0 (private) hides the company panel and clears
    ''' the company names. 1 (sole trader) relabels it "Ditta". 2 (company) hides title and name
    ''' panels and clears the names. For the blank entry -1, no Case matches and every panel stays
    ''' visible. Any exception here, for example no selected item, is silently ignored.
    ''' </summary>
    Private Sub cboTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipologia.SelectedIndexChanged
        Try
            Dim id As Long = DirectCast(cboTipologia.SelectedItem, PrivateModels.KeyValuePair).Key
            Select Case id
                Case 0
                    txtRagioneSociale.Text = ""
                    txtRagSocAdd.Text = ""
                Case 1 'Ditta individuale
                    lblRagSoc.Text = "Ditta"

                Case 2 'Società
                    lblRagSoc.Text = "Rag. Soc."
                    txtCognome.Text = ""
                    txtNome.Text = ""
                    txtCognomeAdd.Text = ""
                    txtNomeAdd.Text = ""
            End Select

            ' Example: id 2 gives pnlDitta visible and both name panels hidden; id 0 gives
            ' pnlDitta hidden and the name panels visible.
            pnlDitta.Visible = IIf(id = 0, False, True)
            pnlTitoloGenere.Visible = IIf(id = 2, False, True)
            pnlNomeCognome.Visible = IIf(id = 2, False, True)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the address grid's 17 columns in a fixed order that LoadIndirizzi,
    ''' AggiungiIndirizzo and dgrIndirizzi_CellClick address by index: 0 hidden ClsIndirizzi, 1
    ''' delete icon, 2 edit icon, 3 type, 4 to 8 names and tax codes, 9 to 12 street, city, CAP,
    ''' province, 13 hidden IdNazione, 14 nation, 15 tel, 16 cel. Adding or moving a column shifts
    ''' every one of those indexes.
    ''' </summary>
    Private Sub InitGrigliaIndirizzi()

        dgrIndirizzi.Rows.Clear()
        dgrIndirizzi.Columns.Clear()

        'Shadows
        Dim dataGridViewColumn As DataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "ClsIndirizzo",
            .Visible = False
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        Dim img As DataGridViewColumn = New DataGridViewImageColumn() With {
            .Width = 20,
            .Image = My.Resources.cancella,
            .Description = "Elimina"
        }
        dgrIndirizzi.Columns.Add(img)

        img = New DataGridViewImageColumn() With {
            .Width = 20,
            .Image = My.Resources.edit,
            .Description = "Modifica"
        }
        dgrIndirizzi.Columns.Add(img)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Tipo Indirizzo",
            .Width = 90
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "Cognome"
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "Nome"
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "Rag.Soc."
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "P.Iva"
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "Cod.Fisc."
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Indirizzo"
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Citta"
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Cap",
            .Width = 60
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Prov.",
            .Width = 60
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "IdNazione"
        dataGridViewColumn.Visible = False
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Nazione"
        }
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "tel."
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

        dataGridViewColumn = New DataGridViewTextBoxColumn
        dataGridViewColumn.HeaderText = "cel."
        dgrIndirizzi.Columns.Add(dataGridViewColumn)

    End Sub

    ''' <summary>
    ''' Reloads the grid from the saved addresses of IdSelCliente. It exits while the columns are
    ''' not yet built, because CreateCells needs them to size each row.
    ''' </summary>
    Private Sub LoadIndirizzi()

        If dgrIndirizzi.Columns.Count = 0 Then Exit Sub
        dgrIndirizzi.Rows.Clear()

        Dim ltsIndirizzi = ClsIndirizzi.GetListaIndirizziClienti(IdSelCliente)

        If ltsIndirizzi.Count > 0 Then
            For Each indirizzo In ltsIndirizzi
                ' load row data
                Dim row As New DataGridViewRow
                ' CreateCells gives the row one cell per grid column, so indexes 0 to 16 exist
                ' before they are written.
                row.CreateCells(dgrIndirizzi)
                'shadow
                Dim cellPosition = 0
                ' The whole ClsIndirizzi object is stored in the hidden cell so edit, delete and
                ' save can cast it back and reach Id, IdComune and Note, which have no visible
                ' column.
                row.Cells(cellPosition).Value = indirizzo
                ' Jumping by 3 skips the two icon columns: 0 + 3 = 3, the type column; each later
                ' +1 walks to 4 (Cognome), 5 (Nome) and so on up to 16 (cel).
                cellPosition += 3
                row.Cells(cellPosition).Value = indirizzo.DesTipoIndirizzo

                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Cognome
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Nome
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Company
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.PIva
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.CodFisc

                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Indirizzo
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Comune
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Cap
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.SigProv
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.IdNazione
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Nazione
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Tel
                cellPosition += 1
                row.Cells(cellPosition).Value = indirizzo.Cel

                ' add row to table
                dgrIndirizzi.Rows.Add(row)
            Next
        End If

        ' Clearing the selection leaves no row highlighted after a reload.
        dgrIndirizzi.ClearSelection()

    End Sub

    ''' <summary>
    ''' Order matters: the grid columns must exist before any load fills rows, and the combos must
    ''' be filled before LoadDatiCliente selects values in them. A customer is loaded only when a
    ''' positive id was given.
    ''' </summary>
    Private Sub FrmClienti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitGrigliaIndirizzi()
            ClearIndirizzo()
            LoadNazioni()
            LoadListini()
            LoadTipologiaClienti()

            If (IdSelCliente > 0) Then
                LoadDatiCliente()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the type combo with fixed entries: -1 blank, 0 private, 1 sole trader, 2 company.
    ''' Selecting index 0 makes the blank entry the default, which DatiObbligatoriCliente rejects
    ''' until the user picks a type.
    ''' </summary>
    Sub LoadTipologiaClienti()
        cboTipologia.Items.Clear()
        cboTipologia.DisplayMember = "Value"
        cboTipologia.ValueMember = "Key"
        cboTipologia.Items.Add(New PrivateModels.KeyValuePair With {
                .Key = "-1", .Value = ""
        })
        cboTipologia.Items.Add(New PrivateModels.KeyValuePair With {
                .Key = "0", .Value = "Privato"
        })
        cboTipologia.Items.Add(New PrivateModels.KeyValuePair With {
                .Key = "1", .Value = "Ditta Individuale"
        })
        cboTipologia.Items.Add(New PrivateModels.KeyValuePair With {
                .Key = "2", .Value = "Società"
        })
        cboTipologia.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies the customer with IdSelCliente into the form. If no row matches, datiCliente is
    ''' Nothing and the first member access throws, which the Catch reports. On success the grid is
    ''' reloaded, the address fields are reset and the main button becomes "Modifica".
    ''' </summary>
    Private Sub LoadDatiCliente()

        Try
            Using ctx As New GSDataModel
                Dim datiCliente As Cliente = (From c In ctx.Cliente Where c.idCliente = IdSelCliente).FirstOrDefault()
                ' Setting the type here raises cboTipologia_SelectedIndexChanged, which may clear
                ' name fields. The stored names are assigned after it, so they are not wiped.
                Utility.SetDropDownValuePair(cboTipologia, Utility.TryParse(datiCliente.tipologia, 0))
                txtNome.Text = datiCliente.nome
                txtCognome.Text = datiCliente.cognome
                cboTitolo.Text = datiCliente.titolo
                txtRagioneSociale.Text = datiCliente.ragioneSociale
                Utility.SetDropDownValuePair(cboListino, Utility.TryParse(datiCliente.idListino, 0))
                txtfax.Text = datiCliente.fax
                TxtCellRiferimento.Text = datiCliente.CelRiferimento
                txtEmail.Text = datiCliente.email
                txtPec.Text = datiCliente.pec
                txtSito.Text = datiCliente.website
                txt_IDestinatario.Text = datiCliente.FECodIdentificativoDestinatario
                Chk_FEsuPec.Checked = Utility.IntToBool(datiCliente.FEFlgViaPec, False)
                txtNote.Text = datiCliente.note
            End Using

            LoadIndirizzi()
            ClearIndirizzo()
            cmdSave.Text = "Modifica"
            ModificaIndirizzo = False
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Parameterless form: IdSelCliente stays 0, so the form opens for a new customer, without the
    ''' Esc button or the window settings of the other constructor.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form for the given customer id (0 for a new one), with a fixed-size, centred
    ''' window and an Esc key that closes it.
    ''' </summary>
    Sub New(IdCliente As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        'Add the Esc button
        btnEsci = New System.Windows.Forms.Button
        AddHandler btnEsci.Click, AddressOf BtnEsci_Click
        Me.CancelButton = btnEsci

        Me.WindowState = FormWindowState.Normal
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ShowIcon = False
        Me.ControlBox = True

        IdSelCliente = IdCliente
    End Sub
    Private Sub BtnEsci_Click(sender As Object, e As EventArgs)
        ' È stato premuto il tasto Esci
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the comune list for the selected nation, defaulting to nation 1 when the value
    ''' cannot be parsed.
    ''' </summary>
    Sub RefreshListaComuni()
        LoadComuniResidenza(SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 1))
    End Sub

    ''' <summary>
    ''' Column 1 is the delete icon and column 2 the edit icon. Header clicks (RowIndex -1) are
    ''' ignored, and any error here is swallowed.
    ''' </summary>
    Private Sub dgrIndirizzi_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrIndirizzi.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    Exit Sub
                End If
                ' Only addresses already in the database (Id > 0) are queued for deletion. A row
                ' added in this session has Id 0 and just leaves the grid.
                Dim Idindirizzo As Integer = DirectCast(dgrIndirizzi.Rows(e.RowIndex).Cells(0).Value, ClsIndirizzi).Id
                If Idindirizzo > 0 Then
                    ListaDelIndirizzi.Add(Idindirizzo)
                End If
                dgrIndirizzi.Rows.RemoveAt(e.RowIndex)
                ' Resets the address fields, so a row that was open for editing no longer points
                ' at a shifted or removed index.
                ClearIndirizzo()
            End If

            If e.ColumnIndex = 2 Then
                Me.FillIndirizzo(e.RowIndex)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads a grid row into the address fields for editing. The nation is set before the comune
    ''' because the nation change reloads the comune list and clears the CAP. Selecting the comune
    ''' then fills CAP and province, which the stored values overwrite.
    ''' </summary>
    Private Sub FillIndirizzo(rowindex As Integer)
        Try
            If CboComRes.DataSource Is Nothing Then
                LoadComuniResidenza(SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 1))
            End If

            Dim indirizzo As ClsIndirizzi = dgrIndirizzi.Rows(rowindex).Cells(0).Value
            Utility.SetDropDownValuePair(CboNazione, Utility.TryParse(indirizzo.IdNazione, 0))
            Utility.SetDropDownValuePair(CboComRes, Utility.TryParse(indirizzo.IdComune, 0))
            txtIndirizzo1.Text = indirizzo.Indirizzo
            txtNoteIndirizzoIndirizzi.Text = indirizzo.Note
            txtCapIndirizzi.Text = indirizzo.Cap
            txtProvIndirizzi.Text = indirizzo.SigProv
            OptFatturazione.Checked = indirizzo.IdTipoIndirizzo = 1
            OptSpedizione.Checked = indirizzo.IdTipoIndirizzo = 2

            ' From here on AggiungiIndirizzo updates this row instead of appending one.
            RowIndexIndirizzo = rowindex
            txtNomeAdd.Text = Utility.TryParse(indirizzo.Nome, "")
            txtCognomeAdd.Text = Utility.TryParse(indirizzo.Cognome, "")
            txtRagSocAdd.Text = Utility.TryParse(indirizzo.Company, "")
            txtPivaAdd.Text = Utility.TryParse(indirizzo.PIva, "")
            txtCodFiscAdd.Text = Utility.TryParse(indirizzo.CodFisc, "")
            txtTelAdd.Text = Utility.TryParse(indirizzo.Tel, "")
            txtCellAdd.Text = Utility.TryParse(indirizzo.Cel, "")

            cmdSaveIndirizzi.Text = "Modifica"
            ModificaIndirizzo = True
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a Comune row for a foreign town typed into CboComRes. It first gets a
    ''' region/province id from ClsIndirizzi.AggiungiRegProvEstere, where 0 is stored as Nothing. It
    ''' saves at once to obtain IDComune, then reloads the list for the nation and selects the new
    ''' comune so AggiungiIndirizzo reads its id.
    ''' </summary>
    Private Sub AggiungiComuneEstero()

        Dim IdNazione As Int16 = SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 0)
        Dim IdProvincia As Int32 = ClsIndirizzi.AggiungiRegProvEstere(IdNazione, CboNazione.Text, _
        Utility.TryParse(txtProvIndirizzi.Text, ""), Utility.TryParse(txtProvIndirizzi.Text, ""))
        Dim idcomune As Integer
        Using ctx As New GSDataModel


            Dim nuovoComune = New Comune With {.Nome = Utility.TryParse(CboComRes.Text, ""),
                                          .CAP = Utility.TryParse(txtCapIndirizzi.Text, ""),
                                          .CodCatastale = "",
                                          .IDProvincia = IIf(IdProvincia = 0, Nothing, IdProvincia),
                                          .idNazione = IdNazione,
                                          .Attivo = True}
            ctx.Comune.Add(nuovoComune)
            ctx.SaveChanges()
            idcomune = nuovoComune.IDComune
        End Using

        LoadComuniResidenza(IdNazione)
        Utility.SetDropDownValuePair(CboComRes, idcomune)


    End Sub

    ''' <summary>
    ''' Copies the address fields into a ClsIndirizzi and writes it into the grid. With
    ''' RowIndexIndirizzo = -1 it builds a new row and appends it at the end. Otherwise it reuses
    ''' the existing row and its stored object, so the edit changes that row in place and keeps its
    ''' Id for the update on save.
    ''' </summary>
    Private Sub AggiungiIndirizzo()

        Dim clsIndirizzo As New ClsIndirizzi
        Dim row As New DataGridViewRow
        If RowIndexIndirizzo = -1 Then
            row.CreateCells(dgrIndirizzi)
        Else
            row = dgrIndirizzi.Rows(RowIndexIndirizzo)
            clsIndirizzo = row.Cells(0).Value
        End If

        clsIndirizzo.Nome = Utility.TryParse(txtNomeAdd.Text, "")
        clsIndirizzo.Cognome = Utility.TryParse(txtCognomeAdd.Text, "")
        clsIndirizzo.Company = Utility.TryParse(txtRagSocAdd.Text, "")
        clsIndirizzo.PIva = Utility.TryParse(txtPivaAdd.Text, "")
        clsIndirizzo.CodFisc = Utility.TryParse(txtCodFiscAdd.Text, "")
        clsIndirizzo.Comune = CboComRes.Text
        clsIndirizzo.IdComune = SupportUtility.Utilities.TryParse(CboComRes.SelectedValue, 0)
        clsIndirizzo.Indirizzo = Utility.TryParse(txtIndirizzo1.Text, "")
        clsIndirizzo.Cap = Utility.TryParse(txtCapIndirizzi.Text, "")
        clsIndirizzo.SigProv = Utility.TryParse(txtProvIndirizzi.Text, "")
        clsIndirizzo.IdNazione = SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 0)

        ' Any state other than the billing option checked is stored as type 2, so the type is
        ' always 1 or 2.
        clsIndirizzo.IdTipoIndirizzo = IIf(OptFatturazione.Checked = True, 1, 2)
        clsIndirizzo.Nazione = CboNazione.Text
        clsIndirizzo.Tel = Utility.TryParse(txtTelAdd.Text, "")
        clsIndirizzo.Cel = Utility.TryParse(txtCellAdd.Text, "")
        clsIndirizzo.Note = Utility.TryParse(txtNoteIndirizzoIndirizzi.Text, "")

        'shadow
        Dim cellPosition = 0
        row.Cells(cellPosition).Value = clsIndirizzo

        ' Same layout as LoadIndirizzi: 0 + 3 reaches the type column, here shown as the option
        ' button's caption.
        cellPosition += 3
        If clsIndirizzo.IdTipoIndirizzo = 1 Then
            row.Cells(cellPosition).Value = OptFatturazione.Text
        Else
            row.Cells(cellPosition).Value = OptSpedizione.Text
        End If

        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Cognome
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Nome
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Company
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.PIva
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.CodFisc

        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Indirizzo
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Comune
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Cap
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.SigProv
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.IdNazione
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Nazione
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Tel
        cellPosition += 1
        row.Cells(cellPosition).Value = clsIndirizzo.Cel


        ' An edited row is already in the grid, so it is only appended when it is new.
        If RowIndexIndirizzo = -1 Then dgrIndirizzi.Rows.Add(row)


    End Sub

    ''' <summary>
    ''' Validates the address, creates a comune when a foreign town was typed but not picked from
    ''' the list, then adds or updates the grid row. Only nation 1 is excluded from creating a
    ''' comune, because DatiObbligatoriIndirizzo already requires a listed comune for it.
    ''' </summary>
    Private Sub CmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatoriIndirizzo() Then
                Exit Sub
            End If
            'salvare comune se estero
            If CboComRes.SelectedValue Is Nothing OrElse CboComRes.SelectedValue = 0 Then
                If SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 0) <> 1 Then
                    AggiungiComuneEstero()
                End If
            End If

            AggiungiIndirizzo()

            'chiedere se aggiungere lo stesso indirizzo di spedizione/fatturazione
            If dgrIndirizzi.Rows.Count = 1 Then
                Dim descrizione As String = ""
                If OptFatturazione.Checked Then descrizione = OptSpedizione.Text
                If OptSpedizione.Checked Then descrizione = OptFatturazione.Text

                If MessageBox.Show("Inserire lo stesso indirizzo come indirizzo di " & descrizione & "?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    RowIndexIndirizzo = -1
                    If descrizione = OptSpedizione.Text Then
                        OptSpedizione.Checked = True
                    Else
                        OptFatturazione.Checked = True
                    End If

                    AggiungiIndirizzo()
                End If
            End If
            ' Clearing sets ModificaIndirizzo to False, which tells CmdSave_Click that the pending
            ' edit was stored. The validation exit above skips this, so the flag stays True.
            ClearIndirizzo()


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the address fields to a new entry: billing type, no comune, and the customer's own
    ''' name, surname and company copied in as defaults.
    ''' </summary>
    Private Sub ClearIndirizzo()
        RowIndexIndirizzo = -1
        txtIndirizzo1.Text = ""
        txtCapIndirizzi.Text = ""
        txtProvIndirizzi.Text = ""
        txtNoteIndirizzoIndirizzi.Text = ""
        CboComRes.Text = ""
        OptFatturazione.Checked = True
        txtNomeAdd.Text = txtNome.Text
        txtCognomeAdd.Text = txtCognome.Text
        txtRagSocAdd.Text = txtRagioneSociale.Text
        txtPivaAdd.Text = ""
        txtCodFiscAdd.Text = ""
        txtTelAdd.Text = ""
        txtCellAdd.Text = ""
        Utility.SetDropDownValuePair(CboComRes, 0)
        cmdSaveIndirizzi.Text = "Aggiungi"
        ModificaIndirizzo = False

    End Sub
    ''' <summary>
    ''' Requires a nation. For nation 1 a comune must be picked from the list (non-zero
    ''' SelectedValue); for any other nation typed text is enough, since CmdSaveIndirizzi_Click can
    ''' create the comune. Missing items are listed in one message, and it returns False if any are
    ''' missing.
    ''' </summary>
    Private Function DatiObbligatoriIndirizzo() As Boolean
        Dim err As String = ""
        Dim IdNazione As Integer = Utility.TryParse(CboNazione.SelectedValue, 0)
        If IdNazione = 0 Then
            err = err & vbCrLf & " - Selezionare Nazione"
        End If

        If (IdNazione = 1 AndAlso (CboComRes.SelectedValue Is Nothing OrElse CboComRes.SelectedValue = 0)) OrElse (IdNazione > 1 AndAlso CboComRes.Text = "") Then
            err = err & vbCrLf & " - Citta"
        End If

        If Not err.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Collects every problem in one message and returns False if any exist. The name rules depend
    ''' on type: private needs name and surname, sole trader needs at least one of company, name or
    ''' surname, company needs the company name. It also checks that email and PEC are well formed
    ''' when filled, that a PEC exists if invoices go by PEC, and that the recipient code has 6 or 7
    ''' characters.
    ''' </summary>
    Private Function DatiObbligatoriCliente() As Boolean
        Dim err As String = ""
        Dim tipInd As Integer = -1
        If cboTipologia.SelectedItem IsNot Nothing Then
            tipInd = DirectCast(cboTipologia.SelectedItem, PrivateModels.KeyValuePair).Key
        End If

        If (tipInd = -1) Then
            err = err & vbCrLf & " - Selezionare tipologia cliente"
        ElseIf (tipInd = 0) Then 'se privato
            If txtNome.Text.Trim.Equals("") Then
                err = err & vbCrLf & " - Inserire Nome"
            End If

            If txtCognome.Text.Trim.Equals("") Then
                err = err & vbCrLf & " - Inserire Cognome"
            End If

        ElseIf (tipInd = 1) Then 'ditta individuale
            If txtRagioneSociale.Text.Trim.Equals("") AndAlso txtNome.Text.Trim.Equals("") AndAlso txtCognome.Text.Trim.Equals("") Then
                err = err & vbCrLf & " - Inserire Nome,Cognome o Ditta"
            End If
        ElseIf (tipInd = 2) Then 'societa
            If txtRagioneSociale.Text.Trim.Equals("") Then
                err = err & vbCrLf & " - Inserire Ragione Sociale"
            End If

        End If
        Dim email As String = txtEmail.Text
        If email <> "" And Not Utility.EmailAddressChecker(email) Then
            err = err & vbCrLf & " - Email Errata"
        End If

        Dim pec As String = txtPec.Text
        If pec <> "" And Not Utility.EmailAddressChecker(pec) Then
            err = err & vbCrLf & " - PEC Errata"
        End If

        If Chk_FEsuPec.Checked = True AndAlso pec = "" Then
            err = err & vbCrLf & " - Inserire Pec a cui inviare le Fatture Elettroniche"

        End If

        Dim IdDestinatario As String = Utility.TryParse(txt_IDestinatario.Text, "")
        ' An empty code has length 0 and fails too, so the field is in effect required.
        If Not (IdDestinatario.Length = 6 OrElse IdDestinatario.Length = 7) Then
            err = err & vbCrLf & " - Codice Destinatario Formalmente Errato"
        End If

        ' Reports only the first grid address with nation 0 and then stops scanning.
        For i As Integer = 0 To dgrIndirizzi.RowCount - 1
            Dim ind As ClsIndirizzi = dgrIndirizzi.Rows(i).Cells(0).Value
            If ind.IdNazione = 0 Then
                err = err & vbCrLf & " - Identificato indirizzo senza Nazione, modificare l 'indirizzo indicando la Nazione"
                Exit For
            End If

        Next


        If Not err.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        Return True


    End Function
    ''' <summary>
    ''' Saves the customer and all grid addresses. Update mode loads the existing row, overwrites it
    ''' and upserts each address. Insert mode adds the customer, saves once to get its identity and
    ''' then adds the addresses. Both modes delete the queued addresses and commit. Any failure
    ''' rolls back and rethrows to the outer Catch, which shows the error.
    ''' </summary>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try
            ' An address still open for editing is stored first. If its validation fails,
            ' ModificaIndirizzo stays True and the whole save is abandoned, so an unsaved edit is
            ' never lost silently.
            If ModificaIndirizzo Then
                CmdSaveIndirizzi_Click(Nothing, Nothing)
            End If

            If ModificaIndirizzo = True Then Exit Sub

            If Not DatiObbligatoriCliente() Then Exit Sub
            '--
            Dim tipologia As Byte = DirectCast(cboTipologia.SelectedItem, PrivateModels.KeyValuePair).Key
            Dim titolo As String = Utility.TryParse(cboTitolo.Text, "")
            Dim genere As Object = Nothing
            Dim nome As String = Utility.TryParse(txtNome.Text, "")
            Dim cognome As String = Utility.TryParse(txtCognome.Text, "")
            Dim ragionesociale As String = Utility.TryParse(txtRagioneSociale.Text, "")
            Dim fax As String = Utility.TryParse(txtfax.Text, "")
            Dim celriferimento As String = Utility.TryParse(TxtCellRiferimento.Text, "")
            Dim email As String = Utility.TryParse(txtEmail.Text, "")

            Dim pec As String = Utility.TryParse(txtPec.Text, "")
            Dim sito As String = Utility.TryParse(txtSito.Text, "")
            Dim IdDestinatario As String = Utility.TryParse(txt_IDestinatario.Text, "")
            ' The check box becomes a byte flag for FEFlgViaPec.
            Dim FEsuPec As Byte = SupportUtility.Utilities.BoolToNumber(Of Byte)(Chk_FEsuPec.Checked, 0)
            Dim idListino As Int16 = Utility.TryParse(cboListino.SelectedValue, 0)
            Dim note As String = txtNote.Text

            If IdSelCliente > 0 Then

                Using ctx As New GSDataModel

                    Using ts As DbContextTransaction = ctx.Database.BeginTransaction
                        Try

                            Dim clienteDb As Cliente
                            clienteDb = (From c In ctx.Cliente Where c.idCliente = IdSelCliente).FirstOrDefault()


                            ' Birth date, birth comune, nation and gender are overwritten with
                            ' Nothing on every save, since the form has no fields for them. A
                            ' price list of 0 is stored as Nothing rather than 0.
                            With clienteDb
                                .titolo = titolo
                                .nome = nome
                                .cognome = cognome
                                .ragioneSociale = ragionesociale
                                .nascita = Nothing
                                .IdComuneNasc = Nothing
                                .fax = fax
                                .CelRiferimento = celriferimento
                                .email = email
                                .tipologia = CInt(tipologia)
                                .genere = genere
                                .pec = pec
                                .website = sito
                                .note = note
                                .FEFlgViaPec = FEsuPec
                                .FECodIdentificativoDestinatario = IdDestinatario
                                .IdNazione = Nothing
                                .idListino = IIf(idListino = 0, Nothing, idListino)
                                .attivo = True
                            End With

                            Dim RowCount As Integer = dgrIndirizzi.RowCount - 1
                            For J As Integer = 0 To RowCount
                                Dim clsIndirizzo As ClsIndirizzi = dgrIndirizzi.Rows(J).Cells(0).Value
                                Dim indirizzo As IndirizzoCliente

                                ' Rows with a positive Id are found among the customer's loaded
                                ' addresses and updated. Rows with Id 0 are new entities added to
                                ' the context. Ids of 0 for comune and nation become Nothing.
                                If clsIndirizzo.Id > 0 Then
                                    indirizzo = clienteDb.IndirizzoCliente.Where(Function(c) c.idIndirizzoCliente = clsIndirizzo.Id).FirstOrDefault
                                Else
                                    indirizzo = New IndirizzoCliente
                                    ctx.IndirizzoCliente.Add(indirizzo)
                                End If

                                indirizzo.Nome = clsIndirizzo.Nome
                                indirizzo.Cognome = clsIndirizzo.Cognome
                                indirizzo.Company = clsIndirizzo.Company
                                indirizzo.PIva = clsIndirizzo.PIva
                                indirizzo.CodFis = clsIndirizzo.CodFisc

                                indirizzo.indirizzo = clsIndirizzo.Indirizzo
                                indirizzo.note = clsIndirizzo.Note
                                indirizzo.idCliente = IdSelCliente
                                indirizzo.idComune = IIf(clsIndirizzo.IdComune = 0, Nothing, clsIndirizzo.IdComune)
                                indirizzo.IdTipoIndirizzo = clsIndirizzo.IdTipoIndirizzo
                                indirizzo.IdNazione = IIf(clsIndirizzo.IdNazione = 0, Nothing, clsIndirizzo.IdNazione)
                                indirizzo.Tel = clsIndirizzo.Tel
                                indirizzo.Cel = clsIndirizzo.Cel
                                indirizzo.attivo = True

                            Next


                            ' Each queued id is looked up and removed in the same transaction as
                            ' the updates, so either all changes land or none do.
                            For Each id In ListaDelIndirizzi
                                ctx.IndirizzoCliente.Remove((From c In ctx.IndirizzoCliente Where c.idIndirizzoCliente = id).FirstOrDefault)
                            Next
                            ctx.SaveChanges()
                            ts.Commit()
                            ListaDelIndirizzi.Clear()
                        Catch
                            ts.Rollback()
                            Throw
                        End Try
                    End Using
                End Using
                MessageBox.Show("Modifica effettuata con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reloading the grid after the commit gives newly inserted addresses their
                ' database ids, so a second save updates them instead of inserting them again.
                LoadIndirizzi()
            Else
                Using ctx As New GSDataModel

                    Using ts As DbContextTransaction = ctx.Database.BeginTransaction
                        Try
                            Dim nuovoCliente = New Cliente With {.titolo = titolo,
                            .nome = nome,
                            .cognome = cognome,
                            .ragioneSociale = ragionesociale,
                            .nascita = Nothing,
                            .IdComuneNasc = Nothing,
                            .fax = fax,
                            .email = email,
                            .tipologia = CInt(tipologia),
                            .genere = genere,
                            .pec = pec,
                            .website = sito,
                            .note = note,
                            .FEFlgViaPec = FEsuPec,
                            .CelRiferimento = celriferimento,
                            .FECodIdentificativoDestinatario = IdDestinatario,
                            .IdNazione = Nothing,
                            .idListino = IIf(idListino = 0, Nothing, idListino),
                            .attivo = True}


                            ctx.Cliente.Add(nuovoCliente)

                            ' This first SaveChanges runs inside the transaction only to obtain
                            ' the identity that each address needs as idCliente.
                            ctx.SaveChanges()
                            'Identity Cliente
                            IdSelCliente = nuovoCliente.idCliente

                            Dim RowCount As Integer = dgrIndirizzi.RowCount - 1
                            For J As Integer = 0 To RowCount
                                Dim clsIndirizzo As ClsIndirizzi = dgrIndirizzi.Rows(J).Cells(0).Value
                                Dim indirizzo As IndirizzoCliente

                                If clsIndirizzo.Id > 0 Then
                                    indirizzo = nuovoCliente.IndirizzoCliente.Where(Function(c) c.idIndirizzoCliente = clsIndirizzo.Id).FirstOrDefault
                                Else
                                    indirizzo = New IndirizzoCliente
                                    ctx.IndirizzoCliente.Add(indirizzo)
                                End If



                                indirizzo.Nome = clsIndirizzo.Nome
                                indirizzo.Cognome = clsIndirizzo.Cognome
                                indirizzo.Company = clsIndirizzo.Company
                                indirizzo.PIva = clsIndirizzo.PIva
                                indirizzo.CodFis = clsIndirizzo.CodFisc
                                indirizzo.Tel = clsIndirizzo.Tel
                                indirizzo.Cel = clsIndirizzo.Cel

                                indirizzo.indirizzo = clsIndirizzo.Indirizzo
                                indirizzo.note = clsIndirizzo.Note
                                indirizzo.idCliente = IdSelCliente
                                indirizzo.idComune = IIf(clsIndirizzo.IdComune = 0, Nothing, clsIndirizzo.IdComune)
                                indirizzo.IdTipoIndirizzo = clsIndirizzo.IdTipoIndirizzo
                                indirizzo.IdNazione = IIf(clsIndirizzo.IdNazione = 0, Nothing, clsIndirizzo.IdNazione)
                                indirizzo.attivo = True

                            Next

                            For Each id In ListaDelIndirizzi
                                ctx.IndirizzoCliente.Remove((From c In ctx.IndirizzoCliente Where c.idIndirizzoCliente = id).FirstOrDefault)
                            Next

                            ctx.SaveChanges()
                            ts.Commit()
                            ListaDelIndirizzi.Clear()
                        Catch ex As Exception
                            ts.Rollback()
                            ' Resets the form to insert mode, because the identity read above
                            ' belongs to a rolled-back row.
                            IdSelCliente = 0
                            Throw
                        End Try
                    End Using
                End Using


                MessageBox.Show("Inserimento effettuato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Reloading switches the form to edit mode for the new id and refreshes the grid
                ' with saved address ids.
                LoadDatiCliente()
            End If

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Discards the address being typed or edited without touching the grid.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearIndirizzo()
    End Sub

    ''' <summary>
    ''' Binds the comune combo to the comuni of the given nation, with Key as SelectedValue.
    ''' </summary>
    Sub LoadComuniResidenza(IdNazione As Integer)
        CboComRes.DisplayMember = "Value"
        CboComRes.ValueMember = "Key"
        Dim rp As New GestionaleSempliceDataModels.RepoComuni
        CboComRes.DataSource = rp.ListaComunibyNazione(IdNazione)
        rp = Nothing

    End Sub

    ''' <summary>
    ''' Picking a known comune fills its CAP and province and locks both fields. When no comune
    ''' matches (value 0 or typed text), both fields stay cleared and become editable, so a foreign
    ''' town can be entered by hand.
    ''' </summary>
    Private Sub CboComRes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboComRes.SelectedIndexChanged

        Dim c As Comune
        c = New RepoComuni().getComunebyID(Utility.TryParse(CboComRes.SelectedValue, 0))

        txtProvIndirizzi.Text = ""
        txtCapIndirizzi.Text = ""
        If c IsNot Nothing Then
            txtProvIndirizzi.ReadOnly = True
            txtCapIndirizzi.ReadOnly = True
            txtCapIndirizzi.Text = c.CAP.ToString()
            If c.Provincia IsNot Nothing Then
                txtProvIndirizzi.Text = c.Provincia.Sigla
            End If
        Else
            txtProvIndirizzi.ReadOnly = False
            txtCapIndirizzi.ReadOnly = False
            Return
        End If

    End Sub

    ''' <summary>
    ''' On leaving the combo, a listed comune keeps CAP and province locked. Otherwise any typed
    ''' values are cleared and the fields unlocked.
    ''' </summary>
    Private Sub CboComRes_Leave(sender As Object, e As EventArgs) Handles CboComRes.Leave
        If Utility.TryParse(CboComRes.SelectedValue, 0) > 0 Then
            txtProvIndirizzi.ReadOnly = True
            txtCapIndirizzi.ReadOnly = True
            Exit Sub
        End If
        txtProvIndirizzi.Text = ""
        txtCapIndirizzi.Text = ""
        txtProvIndirizzi.ReadOnly = False
        txtCapIndirizzi.ReadOnly = False
    End Sub

    ''' <summary>
    ''' A double click on any cell of a data row opens that address for editing, the same as the
    ''' edit icon.
    ''' </summary>
    Private Sub dgrIndirizzi_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrIndirizzi.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            Me.FillIndirizzo(e.RowIndex)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For the nation equal to Utility.IdNazioneItalia the CAP is limited to 5 characters and a
    ''' digits-only key handler is attached. Other nations allow 50 free characters and detach that
    ''' handler. In every case the comune list is reloaded for the new nation.
    ''' </summary>
    Private Sub CboNazione_SelectedIndexChanged(sender As Object, e As EventArgs)
        txtCapIndirizzi.Text = ""
        If SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 0) = Utility.IdNazioneItalia Then
            txtCapIndirizzi.MaxLength = 5
            AddHandler txtCapIndirizzi.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
        Else
            txtCapIndirizzi.MaxLength = 50
            RemoveHandler txtCapIndirizzi.KeyPress, AddressOf Utility.TextBox_KeyPressInteger
        End If

        LoadComuniResidenza(SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 1))
    End Sub

    Private Sub txtIndirizzoIndirizzi_TextChanged(sender As Object, e As EventArgs)
        ModificaIndirizzo = True
    End Sub

    ''' <summary>
    ''' Opens the order list modally, preselected on the given customer, with this form passed as
    ''' its caller.
    ''' </summary>
    Private Sub ApriListaOrdini(IdCliente As Integer)

        Dim frm As New FrmEleOrdini
        frm.AutoSize = False
        frm.ControlBox = True
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.WindowState = FormWindowState.Normal
        frm.Size = New Size With {.Width = 1200, .Height = 500}
        frm.FormCalled = Me
        frm.PreSelByIdCliente = IdCliente
        frm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the orders of the current customer and always restores the default cursor, even after
    ''' an error.
    ''' </summary>
    Private Sub Btn_ApriOrdini_Click(sender As Object, e As EventArgs)
        Try
            ApriListaOrdini(IdSelCliente)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Loads the comune list on first hover when no nation change has loaded it yet.
    ''' </summary>
    Private Sub CboComRes_MouseEnter(sender As Object, e As EventArgs) Handles CboComRes.MouseEnter
        If CboComRes.DataSource Is Nothing Then
            LoadComuniResidenza(SupportUtility.Utilities.TryParse(CboNazione.SelectedValue, 1))
        End If
    End Sub

    ''' <summary>
    ''' Closing the drop-down on every key press lets the user type a free town name without the
    ''' list opening.
    ''' </summary>
    Private Sub CboComRes_KeyDown(sender As Object, e As KeyEventArgs) Handles CboComRes.KeyDown
        CboComRes.DroppedDown = False
    End Sub

    ''' <summary>
    ''' The three Leave handlers copy the customer's name, surname and company into the address
    ''' fields, so a new address defaults to the customer's own details.
    ''' </summary>
    Private Sub txtNome_Leave(sender As Object, e As EventArgs) Handles txtNome.Leave
        txtNomeAdd.Text = txtNome.Text
    End Sub

    Private Sub txtCognome_Leave(sender As Object, e As EventArgs) Handles txtCognome.Leave
        txtCognomeAdd.Text = txtCognome.Text
    End Sub

    Private Sub txtRagioneSociale_Leave(sender As Object, e As EventArgs) Handles txtRagioneSociale.Leave
        txtRagSocAdd.Text = txtRagioneSociale.Text
    End Sub
End Class
