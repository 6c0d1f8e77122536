' Windows Forms screen for warehouse stock movements. It shows a paged, sortable, filterable grid
' filled from the stored procedure Sel_ListaMovimentiPaging, next to a detail panel that inserts,
' edits or deletes one movement through the GSDataModel entity context. Changing a filter,
' changing page or sorting reloads the grid. Clicking a row fills the panel, and saving or
' deleting writes to the database and then reloads the grid, which resets the panel. Two fields
' are shared: idNumber (0 means insert mode) and orderBy. The cell indexes used by the grid
' handlers depend on the column order built in InitGriglia.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels

Public Class FrmMagazzino
    ''' <summary>
    ''' Binds the two filter combos. In Load this runs after the filter handlers are attached, so
    ''' binding raises FunctionCerca, but LoadGriglia returns at once because InitGriglia has not
    ''' created any columns yet.
    ''' </summary>
    Sub loadCboFiltri()
        Try
            cbo_Cercatipo.Items.Clear()
            cbo_Cercatipo.DisplayMember = "Value"
            cbo_Cercatipo.ValueMember = "Key"
            cbo_Cercatipo.DataSource = Utility.LoadTipoFiltro()


            cbo_CercaPer.Items.Clear()
            cbo_CercaPer.DisplayMember = "Value"
            cbo_CercaPer.ValueMember = "Key"
            ' Each Key is sent unchanged as @CercaPer and each Value is the text shown; the empty
            ' first entry is the initial selection.
            Dim Values As New List(Of KeyValuePairString)
            Values.Add(New KeyValuePairString With {.Key = "",
                                                   .Value = ""})
            Values.Add(New KeyValuePairString With {.Key = " p.nome ",
                                                   .Value = "Prodotto"})
            Values.Add(New KeyValuePairString With {.Key = " p.riferimento",
                                                     .Value = "Riferimento"})
            cbo_CercaPer.DataSource = Values


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the nine grid columns. LoadGriglia fills cells by position and the click handlers
    ''' read cells 0, 1, 2 and test column 8, so reordering here breaks them. Each Tag holds "sort
    ''' expression|direction" for ColumnHeaderMouseClick.
    ''' </summary>
    Private Sub InitGriglia()
        ' Despite the name, this style right-aligns and is applied only to the Qta column.
        Dim alCenter As New DataGridViewCellStyle()
        alCenter.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLista.Rows.Clear()
        dgLista.Columns.Clear()

        Dim colId As New DataGridViewTextBoxColumn()
        ' The same variable is reused for every column; each New creates a fresh column, so
        ' columns already added are not affected.
        colId = New DataGridViewTextBoxColumn() With {
            .HeaderText = "Id",
            .Visible = False
        }

        dgLista.Columns.Add(colId)

        colId = New DataGridViewTextBoxColumn With {.HeaderText = "IdProdotto",
                                                   .Visible = False}
        dgLista.Columns.Add(colId)

        ' prodotto
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Prodotto",
                                                   .Tag = "Nome|ASC",
                                                   .Width = 250}
        dgLista.Columns.Add(colId)

        ' tipo movimento
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Tipologia",
                                                   .Tag = "segno|ASC",
                                                   .Width = 60}
        dgLista.Columns.Add(colId)

        ' documento
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Documento",
                                                   .Tag = "NumDocumento|ASC",
                                                   .Width = 200}
        dgLista.Columns.Add(colId)

        ' data
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Data",
                                                   .Tag = "data|ASC"}
        dgLista.Columns.Add(colId)

        ' qta
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Qta",
                                                   .DefaultCellStyle = alCenter,
                                                   .Tag = "mm.qta|ASC"}
        dgLista.Columns.Add(colId)

        ' causale
        colId = New DataGridViewTextBoxColumn With {.HeaderText = "Causale",
                                                   .Width = 300,
                                                   .Tag = "causale|ASC"}
        dgLista.Columns.Add(colId)

        ' Added last, so its ColumnIndex is 8, while DisplayIndex 1 shows it right after the
        ' hidden Id column. Its empty Tag makes header clicks on it do nothing.
        Dim btcolId As New DataGridViewLinkColumn With {.HeaderText = "",
                                                           .Width = 50,
                                                           .Tag = "",
                                                           .DisplayIndex = 1}
        dgLista.Columns.Add(btcolId)
    End Sub

    ''' <summary>
    ''' Current sort in "field|direction" form; LoadGriglia turns "data|DESC" into "data DESC".
    ''' </summary>
    Private orderBy As String = "data|DESC"
    ''' <summary>
    ''' 0 means the panel is creating a new movement; any other value is the idMovimento being
    ''' edited or deleted.
    ''' </summary>
    Private idNumber As Integer

    ''' <summary>
    ''' Loads the page shown in lbl_npage (page size 50) with the current filters and sort, rebuilds
    ''' the rows, updates the paging buttons and the result label, and resets the detail panel.
    ''' </summary>
    Public Sub LoadGriglia()
        Dim dsDati As DataSet
        ' Guard for calls that arrive before InitGriglia, such as the filter events raised while
        ' loadCboFiltri binds the combos.
        If dgLista.Columns.Count = 0 Then Exit Sub
        Dim totalHits As Integer

        dsDati = New DataSet
        Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ListaMovimentiPaging", CurrentSession.DbConnection)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        ' The current page number is kept only as label text.
        da.SelectCommand.Parameters.AddWithValue("@intPage", Val(lbl_npage.Text))
        ' The page size 50 is repeated in the Math.Ceiling below; change both together.
        da.SelectCommand.Parameters.AddWithValue("@intPageSize", 50)
        ' Example: "mm.qta|ASC" is sent as "mm.qta ASC".
        da.SelectCommand.Parameters.AddWithValue("@OrderBY", Utility.TryParse(orderBy, "").Replace("|", " "))
        da.SelectCommand.Parameters.AddWithValue("@CercaPer", cbo_CercaPer.SelectedValue.ToString)
        da.SelectCommand.Parameters.AddWithValue("@CercaTipo", cbo_Cercatipo.SelectedValue.ToString)
        ' The search text is trimmed and single quotes are doubled before it is sent.
        da.SelectCommand.Parameters.AddWithValue("@CercaValore", txtCerca.Text.Trim.Replace("'", "''"))

        ' Fill opens and closes the connection itself if it is closed.
        da.Fill(dsDati)
        dgLista.Rows.Clear()
        'nella prima tabella mettiamo il valore di intTotalHits che contiene il valore totale dei record trovati con totalhits
        Dim RowLista As DataRow
        Dim NewRow As DataGridViewRow
        If dsDati IsNot Nothing Then
            If dsDati.Tables.Count > 0 Then
                If dsDati.Tables(0).Rows.Count > 0 Then
                    ' Cells are filled by position in the same order as the columns from
                    ' InitGriglia; i steps from 0 to 8.
                    For Each RowLista In dsDati.Tables(0).Rows
                        NewRow = New DataGridViewRow
                        NewRow.CreateCells(dgLista)
                        Dim i As Integer = 0
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("idMovimento"), 0)

                        i = i + 1
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("idprodotto"), 0)
                        i = i + 1
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("Nome"), "")
                        i = i + 1
                        ' segno True shows "Carico"; False shows "Scarico", which is also what
                        ' TryParse's False fallback gives.
                        NewRow.Cells(i).Value = IIf(Utility.TryParse(RowLista("segno"), False), "Carico", "Scarico")
                        i = i + 1
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("NumDocumento"), "")
                        i = i + 1
                        ' A missing date falls back to 1900-01-01 before formatting.
                        NewRow.Cells(i).Value = Utility.DateOutput(Utility.TryParse(RowLista("data"), New DateTime(1900, 1, 1)))
                        i = i + 1
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("qta"), "")
                        i = i + 1
                        NewRow.Cells(i).Value = Utility.TryParse(RowLista("causale"), "")
                        i = i + 1
                        ' Text of the link column; clicking it starts a new movement for this
                        ' row's product.
                        NewRow.Cells(i).Value = "Nuovo"

                        dgLista.Rows.Add(NewRow)
                    Next
                End If
            End If
        End If
        ' The total across all pages is read from the first row's intTotalHits. With no rows,
        ' Rows(0) throws and the catch sets the page count to 0. Example: 120 hits gives
        ' Ceiling(120 / 50) = 3 pages.
        totalHits = 0
        Try
            totalHits = Val(dsDati.Tables(0).Rows(0)("intTotalHits"))
            'Nel paging facendo la division tra totalhits e lo pagesize arrotondato
            lbl_totpage.Text = Math.Ceiling(totalHits / 50)
        Catch ex As Exception
            lbl_totpage.Text = 0
        End Try
        ' Prev is off on page 1. Next is off once the page reaches the total, including the
        ' zero-page case when nothing is found.
        Btn_PagePrev.Enabled = Not (Val(lbl_npage.Text) = 1)
        Btn_PageNext.Enabled = Not (Val(lbl_npage.Text) >= Val(lbl_totpage.Text))
        dgLista.ClearSelection()
        ' This resets idNumber to 0, so every reload drops any edit in progress.
        ClearPanelDettagli()
        If dgLista.Rows.Count = 0 Then
            txtCerca.BackColor = Color.LightCoral
            lblFiltro.Text = "Nessun risultato"
            Return
        End If
        txtCerca.BackColor = Color.LightGreen
        ' in base al numero di record trovati possiamo giocare con il testo ad esempio 1 risultato trovato, 6 risultati trovati cosi via
        Select Case totalHits
            Case 1
                lblFiltro.Text = totalHits & " risultato"
            Case Else
                lblFiltro.Text = totalHits & " risultati"
        End Select
    End Sub

    ''' <summary>
    ''' Handlers are attached before the combos are bound, and the explicit LoadGriglia after
    ''' InitGriglia is the first load that actually runs.
    ''' </summary>
    Private Sub FrmMagazzino_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler cbo_CercaPer.SelectedIndexChanged, AddressOf FunctionCerca
        AddHandler cbo_Cercatipo.SelectedIndexChanged, AddressOf FunctionCerca
        AddHandler txtCerca.TextChanged, AddressOf FunctionCerca
        loadCboFiltri()
        InitGriglia()
        LoadGriglia()
    End Sub

    ' funzione cerca unica chiamata per qualsiasi campo di ricerca inserito 
    Private Sub FunctionCerca(sender As Object, e As EventArgs)
        Try
            lbl_npage.Text = "1"
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking column 8 prepares an insert for the row's product; clicking any other cell loads
    ''' that movement into the panel for editing.
    ''' </summary>
    Private Sub dgLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLista.CellClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Try
            If e.ColumnIndex = 8 Then
                idNumber = 0
                cmdSave.Text = "Inserisci"
                cmdSave.Enabled = True
                ClearPanelDettagli()
                ' The product comes from hidden column 1 and is set after ClearPanelDettagli,
                ' which would otherwise blank it.
                Utility.SetDropDownValueProdottiLista(CboProdotto, dgLista.Rows(e.RowIndex).Cells(1).Value)
            Else
                ' Fields may have been locked by a previously clicked movement tied to a document,
                ' so they are unlocked before the new values are loaded.
                rdCliente.Enabled = True
                rdFornitore.Enabled = True
                rdnessuno.Enabled = True
                cboProvenienzaCliente.Enabled = True
                cboProvenienzaFornitore.Enabled = True
                cboTipologia.Enabled = True
                txtQtaMagazzino.Enabled = True
                txtPrezzoMagazzino.Enabled = True
                dtpDataMovimento.Enabled = True
                txtCausaleMagazzino.Enabled = True

                idNumber = Utility.TryParse(dgLista.Rows(e.RowIndex).Cells(0).Value, 0)
                ' The stored values of the movement are read through ClsMagazzino built from the
                ' id in hidden column 0.
                Dim movimento As New ClsMagazzino(idNumber)

                ' Selecting the product raises CboProdotto_SelectedIndexChanged, which writes the
                ' product's list price; the lines below then overwrite it with the movement's own
                ' price.
                Utility.SetDropDownValueProdottiLista(CboProdotto, dgLista.Rows(e.RowIndex).Cells(1).Value)
                CboProdotto.Enabled = False
                ' Checking a direction raises its CheckedChanged, which rebinds cboTipologia to
                ' the carico or scarico list. That is why the type is selected only afterwards. A
                ' carico shows the purchase price and a scarico the sale price.
                If movimento.segno Then
                    rdCarico.Checked = True
                    rdScarico.Checked = False
                    txtPrezzoMagazzino.Text = Utility.EuroOut(movimento.prezzoAcquisto, "2")
                Else
                    rdCarico.Checked = False
                    rdScarico.Checked = True
                    txtPrezzoMagazzino.Text = Utility.EuroOut(movimento.prezzoVendita, "2")
                End If
                ' The direction cannot be changed on an existing movement; cmdSave's update does
                ' not write segno.
                rdCarico.Enabled = False
                rdScarico.Enabled = False
                ' Selecting the type raises cboTipologia_SelectedIndexChanged, which overwrites
                ' the causale and checks rdFornitore. The next lines restore the stored causale
                ' and then reset the source choice.
                Utility.SetDropDownValuePair(cboTipologia, movimento.idTipoMovimento)
                txtCausaleMagazzino.Text = movimento.causale
                txtQtaMagazzino.Text = Utility.EuroOut(movimento.qta, "2")
                ' Through its handler, this resets both source combos to 0 before the stored
                ' customer or supplier, if any, is applied.
                rdnessuno.Checked = True
                dtpDataMovimento.Value = movimento.data

                If movimento.idCliente > 0 Then
                    rdCliente.Checked = True
                    Utility.SetDropDownValuePairInt(cboProvenienzaCliente, movimento.idCliente)
                End If
                If movimento.idFornitore > 0 Then
                    rdFornitore.Checked = True
                    Utility.SetDropDownValuePair(cboProvenienzaFornitore, movimento.idFornitore)
                End If
                ' A movement linked to a sales document or a purchase invoice becomes read-only
                ' here, and the next two lines disable delete and save for it.
                If movimento.idDocumentoVendita > 0 OrElse movimento.idFatturaAcquisto > 0 Then
                    rdCliente.Enabled = False
                    rdFornitore.Enabled = False
                    rdnessuno.Enabled = False
                    cboProvenienzaCliente.Enabled = False
                    cboProvenienzaFornitore.Enabled = False
                    cboTipologia.Enabled = False
                    txtQtaMagazzino.Enabled = False
                    txtPrezzoMagazzino.Enabled = False
                    dtpDataMovimento.Enabled = False
                    txtCausaleMagazzino.Enabled = False
                End If
                cmdDelete.Enabled = movimento.idDocumentoVendita = 0 AndAlso movimento.idFatturaAcquisto = 0
                cmdSave.Enabled = movimento.idDocumentoVendita = 0 AndAlso movimento.idFatturaAcquisto = 0
                cmdSave.Text = "Modifica"
            End If

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the panel to insert mode with empty fields.
    ''' </summary>
    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles cmdNuovo.Click
        idNumber = 0
        cmdSave.Text = "Inserisci"
        cmdSave.Enabled = True
        ClearPanelDettagli()
    End Sub

    ''' <summary>
    ''' Returns the panel to insert mode: clears the fields, unlocks them, and sets idNumber to 0.
    ''' Both cmdNuovo and cmdSave are enabled from Utility.CountMagazzino's result.
    ''' </summary>
    Private Sub ClearPanelDettagli()
        Try
            cmdNuovo.Enabled = Utility.CountMagazzino()

            TabControl.SelectedIndex = 0
            CboProdotto.Text = ""
            CboProdotto.Enabled = True
            If cboTipologia.Items IsNot Nothing Then
                cboTipologia.SelectedIndex = 0
            End If
            ' Neither direction is checked, so DatiObbligatori forces the user to choose one.
            rdCarico.Checked = False
            rdScarico.Checked = False
            rdCarico.Enabled = True
            rdScarico.Enabled = True
            rdCliente.Checked = False
            rdFornitore.Checked = False
            rdnessuno.Checked = True
            ' Called directly because setting Checked to True raises CheckedChanged only when the
            ' value changes; if rdnessuno was already checked, the source combos would not be
            ' reset.
            rdnessuno_CheckedChanged(Nothing, Nothing)
            txtCausaleMagazzino.Text = ""
            txtQtaMagazzino.Text = ""
            txtPrezzoMagazzino.Text = ""

            rdCliente.Enabled = True
            rdFornitore.Enabled = True
            rdnessuno.Enabled = True
            cboTipologia.Enabled = True
            txtQtaMagazzino.Enabled = True
            txtPrezzoMagazzino.Enabled = True
            dtpDataMovimento.Enabled = True
            txtCausaleMagazzino.Enabled = True

            idNumber = 0
            cmdSave.Text = "Inserisci"
            cmdSave.Enabled = cmdNuovo.Enabled
            cmdDelete.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The product combo is bound before Load runs. Quantity and price get the same decimal key
    ''' filter and the same enter and leave handlers.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ' carichiamo le combo box
        LoadProdotti()

        AddHandler txtPrezzoMagazzino.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPrezzoMagazzino.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtPrezzoMagazzino.Leave, AddressOf Utility.TextBox_LeaveEuro

        AddHandler txtQtaMagazzino.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtQtaMagazzino.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtQtaMagazzino.Leave, AddressOf Utility.TextBox_LeaveEuro
    End Sub

    ''' <summary>
    ''' Collects every missing field into one message instead of stopping at the first, and returns
    ''' False if any is missing.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim errore As String = ""

        ' A product id of 0 counts as no selection.
        If CboProdotto.SelectedValue Is Nothing OrElse CboProdotto.SelectedValue = 0 Then
            errore += vbCrLf & " - Selezionare Prodotto"
        End If

        If Not rdCarico.Checked AndAlso Not rdScarico.Checked Then
            errore += vbCrLf & " - Selezionare Carico o Scarico"
        End If
        If cboTipologia.SelectedValue Is Nothing OrElse cboTipologia.SelectedValue = 0 Then
            errore += vbCrLf & " - Selezionare Tipologia"
        End If
        ' A quantity of 0 or unparsable text is rejected; negative values pass this check.
        If Utility.tryparseDecimal(txtQtaMagazzino.Text, 0) = 0 Then
            errore += vbCrLf & " - Inserire quantità"
        End If
        If Not errore.Equals("") Then
            MessageBox.Show("Impossibile procedere:" + errore, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Inserts a new movement when idNumber is 0, otherwise updates it, then reloads the grid.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If Not DatiObbligatori() Then
                Exit Sub
            End If

            Dim myMovimento As New MovimentoMagazzino

            ' Stay 0 when the matching radio is not checked, and 0 is stored as Nothing.
            Dim idCli As Long = 0
            Dim idForn As Long = 0
            Dim idTipoMov As Integer = Utility.TryParse(cboTipologia.SelectedValue, 0)
            Dim qta As Decimal = Utility.tryparseDecimal(txtQtaMagazzino.Text, 0)
            ' Never assigned here, so movements created from this form have no document link.
            Dim idFatturaAcquisto As Long
            Dim idDocVendita As Long

            If rdCliente.Checked Then
                idCli = Utility.TryParse(cboProvenienzaCliente.SelectedValue, 0)
            End If
            If rdFornitore.Checked Then
                idForn = Utility.TryParse(cboProvenienzaFornitore.SelectedValue, 0)
            End If
            ' Only the price matching the direction is set; the other stays Nothing, so an update
            ' clears the opposite price.
            Dim prezzoA As Object = Nothing
            Dim prezzoV As Object = Nothing
            If rdCarico.Checked Then
                prezzoA = (Utility.tryparseDecimal(txtPrezzoMagazzino.Text, 0))
            ElseIf rdScarico.Checked Then
                prezzoV = (Utility.tryparseDecimal(txtPrezzoMagazzino.Text, 0))
            End If


            Dim lotto As String = ""
            ' Day and month are both 01, so the parse gives 1 January 1900 whatever the culture's
            ' date order; it is stored with an empty lot.
            Dim scadenza As DateTime = Convert.ToDateTime("01/01/1900")
            Dim segno As Boolean = rdCarico.Checked
            Dim idprodotto As Integer
            idprodotto = Utility.TryParse(CboProdotto.SelectedValue, 0)
            Dim dataMovimento As Date
            ' The day comes from the picker and the time of day from the current clock.
            dataMovimento = New DateTime(dtpDataMovimento.Value.Year, dtpDataMovimento.Value.Month, dtpDataMovimento.Value.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second)

            If idNumber = 0 Then
                Using mydb As New GSDataModel
                    myMovimento.idProdotto = idprodotto
                    myMovimento.idTipoMovimento = idTipoMov
                    myMovimento.data = dataMovimento
                    myMovimento.qta = qta
                    myMovimento.lotto = lotto
                    myMovimento.scadenza = scadenza
                    myMovimento.causale = txtCausaleMagazzino.Text
                    myMovimento.segno = segno
                    myMovimento.idCliente = IIf(idCli = 0, Nothing, CInt(idCli))
                    myMovimento.idFornitore = IIf(idForn = 0, Nothing, CInt(idForn))
                    myMovimento.idFatturaAcquisto = IIf(idFatturaAcquisto = 0, Nothing, idFatturaAcquisto)
                    myMovimento.idDocumentoVendita = IIf(idDocVendita = 0, Nothing, idDocVendita)
                    myMovimento.prezzoAcquisto = prezzoA
                    myMovimento.prezzoVendita = prezzoV
                    mydb.MovimentoMagazzino.Add(myMovimento)
                    mydb.SaveChanges()

                End Using

            Else
                ' modifica

                Using mydb As New GSDataModel
                    ' The update rewrites only the fields below; product, segno, lot, expiry and
                    ' document links keep their stored values. If the row no longer exists,
                    ' FirstOrDefault returns Nothing and the assignment throws into the catch.
                    Dim mydbMovimento = (From c In mydb.MovimentoMagazzino Where c.idMovimento = idNumber).FirstOrDefault
                    mydbMovimento.data = dataMovimento
                    mydbMovimento.qta = qta

                    mydbMovimento.prezzoVendita = prezzoV
                    mydbMovimento.prezzoAcquisto = prezzoA
                    mydbMovimento.idCliente = IIf(idCli = 0, Nothing, CInt(idCli))
                    mydbMovimento.idFornitore = IIf(idForn = 0, Nothing, CInt(idForn))
                    mydbMovimento.idTipoMovimento = idTipoMov
                    mydbMovimento.causale = Utility.TryParse(txtCausaleMagazzino.Text, "")
                    mydb.SaveChanges()
                End Using
            End If
            ' The reload also resets the panel to insert mode.
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    ''' <summary>
    ''' The label text is converted implicitly for the arithmetic; LoadGriglia's button states keep
    ''' the page between 1 and the total.
    ''' </summary>
    Private Sub Btn_PagePrev_Click(sender As Object, e As EventArgs) Handles Btn_PagePrev.Click
        lbl_npage.Text = Val(lbl_npage.Text - 1)
        LoadGriglia()
    End Sub

    Private Sub Btn_PageNext_Click(sender As Object, e As EventArgs) Handles Btn_PageNext.Click
        lbl_npage.Text = Val(lbl_npage.Text + 1)
        LoadGriglia()
    End Sub

    ''' <summary>
    ''' Deletes the movement in idNumber; the button is enabled only for movements not tied to a
    ''' document.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If MessageBox.Show("Sicuro di voler procedere con la cancellazione del movimento?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Using mydb As New GSDataModel
                Dim mydbMovimento = (From c In mydb.MovimentoMagazzino Where c.idMovimento = idNumber).FirstOrDefault()
                ' Marking the entity Deleted makes SaveChanges issue the delete. A database
                ' refusal surfaces as DbUpdateException and gets the short message below.
                mydb.Entry(mydbMovimento).State = Entity.EntityState.Deleted
                mydb.SaveChanges()
            End Using
            LoadGriglia()
        Catch ex As System.Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a modal history for the row's product, using the id and name from hidden column 1 and
    ''' column 2.
    ''' </summary>
    Private Sub dgLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLista.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim frmStorico As New StoricoProdotto
        frmStorico.idProduct = Utility.TryParse(dgLista.Rows(e.RowIndex).Cells(1).Value, 0)
        frmStorico.nome = Utility.TryParse(dgLista.Rows(e.RowIndex).Cells(2).Value, "")
        frmStorico.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebinds the supplier list each time rdFornitore is checked. Errors are shown, not thrown.
    ''' </summary>
    Public Sub LoadFornitori()
        Try
            cboProvenienzaFornitore.DisplayMember = "Value"
            cboProvenienzaFornitore.ValueMember = "Key"
            Dim RepoFornitori As New RepoFornitori()
            cboProvenienzaFornitore.DataSource = RepoFornitori.ListaFornitori
            RepoFornitori = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName)
        End Try
    End Sub

    ''' <summary>
    ''' Same as LoadFornitori, for the customer list.
    ''' </summary>
    Public Sub LoadClienti()
        Try
            cboProvenienzaCliente.DisplayMember = "Value"
            cboProvenienzaCliente.ValueMember = "Key"
            Dim RepoClienti As New RepoClienti()
            cboProvenienzaCliente.DataSource = RepoClienti.ListaClienti
            RepoClienti = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, Utility.projectName)
        End Try
    End Sub

    ''' <summary>
    ''' Rethrows, so a failure while binding products propagates out of the constructor.
    ''' </summary>
    Public Sub LoadProdotti()
        Try

            CboProdotto.DisplayMember = "nome"
            CboProdotto.ValueMember = "idprodotto"
            Dim RepoProdotti As New RepoProdotti()
            CboProdotto.DataSource = RepoProdotti.ListaProdottiOnly
            RepoProdotti = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Switching direction unchecks one radio and checks the other, so both handlers fire and the
    ''' list is loaded twice; each load reads the final state of rdCarico.
    ''' </summary>
    Private Sub rdCarico_CheckedChanged(sender As Object, e As EventArgs) Handles rdCarico.CheckedChanged
        Try
            LoadTipologiaMovimentoMagazzino()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Errore")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the carico list when rdCarico is checked, otherwise the scarico list (including when
    ''' neither is checked), and preselects the repository's default type.
    ''' </summary>
    Public Sub LoadTipologiaMovimentoMagazzino()
        Try
            Dim isCaricaMagazzino As Boolean = rdCarico.Checked
            cboTipologia.DisplayMember = "Value"
            cboTipologia.ValueMember = "Key"
            Dim RepoMovimenti As New RepoTipoMovimentiMagazzino()
            If isCaricaMagazzino Then
                cboTipologia.DataSource = RepoMovimenti.ListaMovCarico
                Utility.SetDropDownValuePair(cboTipologia, RepoMovimenti.MovCaricoPredefinito)
            Else
                cboTipologia.DataSource = RepoMovimenti.ListaMovScarico
                Utility.SetDropDownValuePair(cboTipologia, RepoMovimenti.MovScaricoPredefinito)
            End If
            RepoMovimenti = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub rdScarico_CheckedChanged(sender As Object, e As EventArgs) Handles rdScarico.CheckedChanged
        Try
            LoadTipologiaMovimentoMagazzino()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Errore")
        End Try
    End Sub

    ''' <summary>
    ''' A type change copies its text into the causale, switches the source to supplier, and
    ''' preselects the selected product's supplier; any causale typed earlier is lost.
    ''' </summary>
    Private Sub cboTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipologia.SelectedIndexChanged
        txtCausaleMagazzino.Text = cboTipologia.Text
        rdFornitore.Checked = True
        Dim idProdotto As Integer = Utility.TryParse(CboProdotto.SelectedValue, 0)
        If idProdotto > 0 Then
            Dim myprodotto As New ClsProdotto(idProdotto)
            Utility.SetDropDownValuePair(cboProvenienzaFornitore, myprodotto.idFornitore)
        End If
    End Sub

    ''' <summary>
    ''' Also called directly from ClearPanelDettagli with Nothing arguments, so it must not use
    ''' sender or e.
    ''' </summary>
    Private Sub rdnessuno_CheckedChanged(sender As Object, e As EventArgs) Handles rdnessuno.CheckedChanged
        Try
            cboProvenienzaCliente.Enabled = False
            cboProvenienzaFornitore.Enabled = False
            Utility.SetDropDownValuePair(cboProvenienzaCliente, 0)
            Utility.SetDropDownValuePair(cboProvenienzaFornitore, 0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only one source combo is visible at a time, and its list is reloaded each time the radio
    ''' changes.
    ''' </summary>
    Private Sub rdCliente_CheckedChanged(sender As Object, e As EventArgs) Handles rdCliente.CheckedChanged
        cboProvenienzaCliente.Visible = True
        cboProvenienzaCliente.Enabled = True
        cboProvenienzaFornitore.Visible = False
        LoadClienti()
    End Sub

    Private Sub rdFornitore_CheckedChanged(sender As Object, e As EventArgs) Handles rdFornitore.CheckedChanged
        cboProvenienzaCliente.Visible = False
        cboProvenienzaFornitore.Visible = True
        cboProvenienzaFornitore.Enabled = True
        LoadFornitori()
    End Sub

    ''' <summary>
    ''' The stock report covers movements up to 23:59:59 of the chosen day.
    ''' </summary>
    Private Sub cmdGiacenze_Click(sender As Object, e As EventArgs) Handles cmdGiacenze.Click
        Try
            Dim giacenze As New StampaGiacenze
            Dim dataGiacenze As New DateTime(Me.dateGiacenze.Value.Date.Year, Me.dateGiacenze.Value.Date.Month, Me.dateGiacenze.Value.Date.Day, 23, 59, 59)
            giacenze.StampaDocumento(dataGiacenze)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prefills the price with the product's list price, or clears it when no product is selected;
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub CboProdotto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboProdotto.SelectedIndexChanged
        Try
            Dim idProdotto As Integer = Utility.TryParse(CboProdotto.SelectedValue, 0)
            If idProdotto = 0 Then
                txtPrezzoMagazzino.Text = ""
                Exit Sub
            End If

            Dim myProdotto As New ClsProdotto(idProdotto)
            txtPrezzoMagazzino.Text = Utility.EuroOut(Utility.tryparseDecimal(myProdotto.prezzo, 0), "2")


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sorts by the clicked column's Tag, then flips the Tag's direction for the next click.
    ''' Example: the first click on Qta loads with "mm.qta ASC" and leaves the Tag as "mm.qta|DESC".
    ''' </summary>
    Private Sub dgLista_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgLista.ColumnHeaderMouseClick
        Try
            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "") = "" Then
                Exit Sub
            End If
            ' orderBy is taken before the flip below, so the current click uses the direction the
            ' Tag held when clicked.
            orderBy = dgLista.Columns(e.ColumnIndex).Tag
            LoadGriglia()

            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|DESC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|DESC", "|ASC")
            ElseIf Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|ASC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|ASC", "|DESC")
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
End Class
