' Edits one product record and the list of products it is made of. Load binds every lookup combo
' box first and then fills the fields from IdProdotto, so the stored values can be selected in
' lists that are already bound. The net and VAT-inclusive sale price, and the net and
' VAT-inclusive purchase cost, are kept in step through the selected VAT rate. Each sub-product
' added to or removed from the grid adds or subtracts its own price and cost on the parent's
' fields. cmdSave_Click writes the product and rebuilds its sub-product associations from the grid
' inside one serializable transaction.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports GestionaleSempliceDataModels
Imports System.Data.Entity
Imports GSBLL
Imports JalleNor
Imports GestionaleSempliceDataModels.PrivateModels
Imports SupportUtility

Public Class FrmProdotti
    Inherits Office2007Form
    Implements ICalledFormSelProdotto

    ''' <summary>
    ''' Name passed to the second constructor. Load copies it into txtNome, and LoadDatiProdotto
    ''' then overwrites it when IdProdotto is non-zero.
    ''' </summary>
    Private DesNuovoProdotto As String
    ''' <summary>
    ''' Created in MyInitComponents and set as the form's CancelButton. Its Click handler closes the
    ''' form.
    ''' </summary>
    Private btnEsci As Button
    ''' <summary>
    ''' 0 means a new product, so a save inserts a row; any other value means the save updates that
    ''' product. After an insert it holds the generated id, ClearPanelDettagli then sets it back to
    ''' 0, and a copy also resets it to 0.
    ''' </summary>
    Public IdProdotto As Long
    ''' <summary>
    ''' When True and IdProdotto is set, LoadDatiProdotto loads that product and its sub-products,
    ''' then clears IdProdotto and appends "_1" to the name, so the next save inserts a new product.
    ''' </summary>
    Public Copia As Boolean
    ''' <summary>
    ''' -1 tells cmdSaveProdotti_Click to append a new grid row; any other value is the index of the
    ''' row to overwrite. DatiObbligatoriSubProdotti skips that row in its duplicate check.
    ''' </summary>
    Private RowIndexIndirizzo As Integer
    ''' <summary>
    ''' Created in MyInitComponents; LoadSubProdotti reads the stored sub-products of IdProdotto
    ''' through it.
    ''' </summary>
    Private _BLLAssProProdotti As GSBLL.Prodotti.BLLAssProdottoProdotti


    ''' <summary>
    ''' Binds the unit-of-measure combo to Key/Value pairs. The Catch only rethrows, so errors reach
    ''' the caller unchanged; the other Load methods behave the same way.
    ''' </summary>
    Public Sub LoadUnitaMisura()
        Try
            cboUm.DisplayMember = "Value"
            cboUm.ValueMember = "Key"
            Dim r As New RepoUnitaMisura
            cboUm.DataSource = r.ListaUnitaMisura
            r = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub LoadTipologiaProdotti()
        Try
            cboTipologia.DisplayMember = "Value"
            cboTipologia.ValueMember = "Key"
            Dim r As New RepoTipoProdotti
            cboTipologia.DataSource = r.ListaTipoProdotti
            r = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Computes the VAT-inclusive price from the net price and the sale VAT rate. When the net
    ''' value is zero, negative or unparsable, nothing is written and txtPrezzoIvato keeps its old
    ''' text. With no rate selected (id 0), the gross price equals the net price.
    ''' </summary>
    Private Sub AggiornaPrezzoIvato()
        Dim prezzo As Decimal = Utility.tryparseDecimal(txtPrezzo.Text, 0)
        If prezzo > 0 Then
            Dim rIva As New RepoIva
            Dim IdIva As Integer = Utility.TryParse(cboAliquota.SelectedValue, 0)
            Dim PrezzoIvato As Decimal = prezzo
            If IdIva > 0 Then
                Dim iva As Iva = rIva.getIvaById(IdIva)
                ' For example, net 100 and a rate of 22 give 100 * 1.22 = 122, shown with 2
                ' decimals as 122.00.
                PrezzoIvato = prezzo * (1 + iva.tasso / 100)
                iva = Nothing
            End If
            txtPrezzoIvato.Text = Utility.EuroOut(PrezzoIvato, "2")
        End If
    End Sub

    ''' <summary>
    ''' Same computation as AggiornaPrezzoIvato, applied to the purchase cost and the purchase VAT
    ''' rate.
    ''' </summary>
    Private Sub AggiornaCostoIvato()
        Dim Costo As Decimal = Utility.tryparseDecimal(txtCostoAcqIvaEsc.Text, 0)
        If Costo > 0 Then
            Dim rIva As New RepoIva
            Dim IdIva As Integer = Utility.TryParse(CboIvaAcquisto.SelectedValue, 0)
            Dim CostoIvato As Decimal = Costo
            If IdIva > 0 Then
                Dim iva As Iva = rIva.getIvaById(IdIva)
                CostoIvato = Costo * (1 + iva.tasso / 100)
                iva = Nothing
            End If
            txtCostoAcqIvaInc.Text = Utility.EuroOut(CostoIvato, "2")
        End If
    End Sub

    ''' <summary>
    ''' The net price takes precedence: if it has text, the gross price is recomputed from it. Only
    ''' when the net field is empty is the net price derived back from the gross price.
    ''' </summary>
    Private Sub cboAliquota_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAliquota.SelectedIndexChanged
        Try
            If Utility.TryParse(txtPrezzo.Text, "") <> "" Then
                AggiornaPrezzoIvato()
            ElseIf Utility.TryParse(txtPrezzoIvato.Text, "") <> "" Then
                AggiornaPrezzo()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same precedence as the sale VAT handler: the net cost wins, and the gross cost is used only
    ''' when the net field is empty.
    ''' </summary>
    Private Sub CboIvaAcquisto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboIvaAcquisto.SelectedIndexChanged
        Try
            If Utility.TryParse(txtCostoAcqIvaEsc.Text, "") <> "" Then
                AggiornaCostoIvato()
            ElseIf Utility.TryParse(txtCostoAcqIvaInc.Text, "") <> "" Then
                AggiornaCosto()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. The grid and the sub-product state are reset first, then every combo is
    ''' bound, and LoadDatiProdotto runs last so the product's ids can be selected in lists that are
    ''' already filled.
    ''' </summary>
    Private Sub FrmFornitori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitGrigliaProdotti()
        ' Sets RowIndexIndirizzo to -1, so the first "Aggiungi" appends a row instead of
        ' overwriting one.
        ClearSubProdotti()
        txtNome.Text = DesNuovoProdotto
        LoadTipologiaProdotti()
        LoadProduttori()
        LoadFornitori()
        LoadCategorie()
        LoadIva()
        LoadUnitaMisura()
        LoadProdotti()
        LoadDatiProdotto()
    End Sub

    ''' <summary>
    ''' Passes this form, which implements ICalledFormSelProdotto. SelectProdottoFromSearch below is
    ''' this form's implementation of that interface.
    ''' </summary>
    Private Sub btnCercaProdotti_Click(sender As Object, e As EventArgs) Handles btnCercaProdotti.Click
        Dim fCerca As New FrmCercaProdotti(Me)
        fCerca.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fixes the grid layout by position: 0 is the hidden association id, 1 the hidden sub-product
    ''' id, 2 the delete icon, and 3 the product name. LoadSubProdotti, the click and save handlers
    ''' and the duplicate check all address cells by these indices, so reordering the columns breaks
    ''' them. Called again after an insert to empty the grid.
    ''' </summary>
    Private Sub InitGrigliaProdotti()
        dgrProdotti.Rows.Clear()
        dgrProdotti.Columns.Clear()
        Dim style As New DataGridViewCellStyle
        style.Alignment = DataGridViewContentAlignment.MiddleRight


        Dim theCol As New DataGridViewTextBoxColumn
        theCol = New DataGridViewTextBoxColumn With {.HeaderText = "Id_AssProdotti", .Visible = False}
        dgrProdotti.Columns.Add(theCol)

        theCol = New DataGridViewTextBoxColumn With {.HeaderText = "Id_Prodotto", .Visible = False}
        dgrProdotti.Columns.Add(theCol)

        ' Column index 2; dgrProdotti_CellClick treats a click in this column as a delete request.
        Dim icn As New DataGridViewImageColumn With {.Width = 20, .Image = My.Resources.cancella, .Description = "Elimina"}
        dgrProdotti.Columns.Add(icn)

        theCol = New DataGridViewTextBoxColumn With {.HeaderText = "Prodotto", .Width = 300}
        dgrProdotti.Columns.Add(theCol)


    End Sub


    ''' <summary>
    ''' Does nothing when IdProdotto is 0, so a new-product form keeps the values set by Load and by
    ''' LoadIva.
    ''' </summary>
    Private Sub LoadDatiProdotto()
        If IdProdotto <> 0 Then
            Try

                Dim _clsProdotto As New ClsProdotto(IdProdotto)

                txtNome.Text = _clsProdotto.Nome
                Utility.SetDropDownValuePair(cboFornitore, _clsProdotto.idFornitore)
                txtDescrizione.Text = _clsProdotto.Descrizione
                txtRiferimento.Text = _clsProdotto.Rif
                txtEan.Text = _clsProdotto.CodBarre
                Utility.SetDropDownValuePair(cboProduttore, _clsProdotto.idProduttore)
                Utility.SetDropDownValuePair(cboCategoria, _clsProdotto.idCategoria)
                Utility.SetDropDownValuePair(cboTipologia, _clsProdotto.idTipologia)


                'si determina se è utilizzato in qualche ordine
                Using db As New GSDataModel
                    If db.ProdottoOrdine.FirstOrDefault(Function(c) c.idProdotto = IdProdotto) IsNot Nothing Then
                        cboTipologia.Enabled = False
                    ElseIf db.ProdottoFatturaAcquisto.FirstOrDefault(Function(c) c.idProdotto = IdProdotto) IsNot Nothing Then
                        cboTipologia.Enabled = False
                    Else
                        cboTipologia.Enabled = True
                    End If
                End Using


                ' The minimum stock and stock panels appear only for products whose
                ' FlgMovMagazzino is 1.
                pnlscortaminima.Visible = _clsProdotto.FlgMovMagazzino = 1
                pnlGiacenze.Visible = _clsProdotto.FlgMovMagazzino = 1


                ' Net price and net cost are shown with 4 decimals; the VAT-inclusive fields
                ' further down use 2.
                txtPrezzo.Text = Utility.EuroOut(_clsProdotto.prezzo, 4)
                txtCostoAcqIvaEsc.Text = Utility.EuroOut(_clsProdotto.costoAcquisto, 4)
                ' A stored VAT id of 0 is mapped to -1, the "no rate" value that
                ' DatiObbligatoriCliente rejects for the sale rate.
                Utility.SetDropDownValuePair(CboIvaAcquisto, IIf(_clsProdotto.IdIvaAcquisto = 0, -1, _clsProdotto.IdIvaAcquisto))
                Utility.SetDropDownValuePair(cboAliquota, IIf(_clsProdotto.idIva = 0, -1, _clsProdotto.idIva))
                Utility.SetDropDownValuePair(cboUm, _clsProdotto.idmisura)


                ' Computed from the stored VAT id, not from the combo. Without a price or a rate,
                ' the gross field simply shows the net value.
                If _clsProdotto.prezzo > 0 AndAlso _clsProdotto.idIva > 0 Then
                    Dim rIva As New RepoIva
                    Dim iva As Iva = rIva.getIvaById(_clsProdotto.idIva)
                    txtPrezzoIvato.Text = Utility.EuroOut(_clsProdotto.prezzo * (1 + iva.tasso / 100), "2")
                    iva = Nothing
                Else
                    txtPrezzoIvato.Text = Utility.EuroOut(_clsProdotto.prezzo, "2")
                End If


                If _clsProdotto.costoAcquisto > 0 AndAlso _clsProdotto.IdIvaAcquisto > 0 Then
                    Dim rIva As New RepoIva
                    Dim iva As Iva = rIva.getIvaById(_clsProdotto.IdIvaAcquisto)
                    txtCostoAcqIvaInc.Text = Utility.EuroOut(_clsProdotto.costoAcquisto * (1 + iva.tasso / 100), "2")
                    iva = Nothing
                Else
                    txtCostoAcqIvaInc.Text = Utility.EuroOut(_clsProdotto.costoAcquisto, "2")
                End If


                txtSconto.Text = Utility.EuroOut(_clsProdotto.sconto, "2")
                txtscortaminima.Text = _clsProdotto.ScortaMinima
                txtAltezza.Text = _clsProdotto.height.ToString
                txtLarghezza.Text = _clsProdotto.width.ToString
                txtProfondita.Text = _clsProdotto.lenght.ToString
                txtPeso.Text = _clsProdotto.peso.ToString
                txt_giacenza.Text = _clsProdotto.giacenza
                ' Available quantity is stock minus committed, for example 10 in stock and 3
                ' committed give 7.
                txt_disponibili.Text = _clsProdotto.giacenza - _clsProdotto.Impegnati

                ' Must run before the Copia branch resets IdProdotto. A copy therefore keeps the
                ' original's sub-product rows, and the save then inserts them for the new product.
                LoadSubProdotti()

                If Copia = True Then
                    IdProdotto = 0
                    txtNome.Text &= "_1"
                Else
                    ' "Modifica" marks edit mode; ClearPanelDettagli restores "Inserisci".
                    cmdSave.Text = "Modifica"
                End If

            Catch ex As Exception
                Utility.mostraErrore(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The category list is reloaded after the dialog closes, so categories added there appear in
    ''' the combo.
    ''' </summary>
    Private Sub picAddCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddCategory.Click
        Dim frmCat As New FrmCategorie()
        frmCat.ShowDialog()
        LoadCategorie()
    End Sub

    Private Sub picAddProduttore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddProduttore.Click
        Dim frmTabelle As New FrmTabelle()
        frmTabelle.Tabella = Utility.Tabella.Produttori
        frmTabelle.ShowDialog()
        LoadProduttori()
    End Sub

    Public Sub LoadProduttori()
        Try
            cboProduttore.DisplayMember = "Value"
            cboProduttore.ValueMember = "Key"
            Dim r As New RepoProduttori
            cboProduttore.DataSource = r.ListaProduttori
            r = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both VAT combos get the same kind of Key/Value list, and both start on the default rate when
    ''' RepoIva returns one.
    ''' </summary>
    Public Sub LoadIva()
        Try
            cboAliquota.DisplayMember = "Value"
            cboAliquota.ValueMember = "Key"

            CboIvaAcquisto.DisplayMember = "Value"
            CboIvaAcquisto.ValueMember = "Key"


            Dim RepoIva As New RepoIva
            cboAliquota.DataSource = RepoIva.ListaIvaID
            CboIvaAcquisto.DataSource = RepoIva.ListaIvaID


            Dim DefaultAliquota As KeyValuePair = RepoIva.PredefinitoID

            If DefaultAliquota IsNot Nothing Then
                Utility.SetDropDownValuePair(cboAliquota, DefaultAliquota.Key)
                Utility.SetDropDownValuePair(CboIvaAcquisto, DefaultAliquota.Key)
            End If

            RepoIva = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub LoadFornitori()
        cboFornitore.DisplayMember = "Value"
        cboFornitore.ValueMember = "Key"
        Dim r As New RepoFornitori
        cboFornitore.DataSource = r.ListaFornitori
        r = Nothing
    End Sub

    Public Sub LoadCategorie()
        cboCategoria.DisplayMember = "Value"
        cboCategoria.ValueMember = "Key"
        Dim r As New RepoCategorie
        cboCategoria.DataSource = r.ListaCategorie
        r = Nothing
    End Sub

    ''' <summary>
    ''' Resets the form for a new product after a successful insert, and returns to the first tab.
    ''' </summary>
    Private Sub ClearPanelDettagli()
        TabControl.SelectedIndex = 0

        txtNome.Text = ""
        txtDescrizione.Text = ""
        txtRiferimento.Text = ""
        txtEan.Text = ""
        Utility.SetDropDownValuePair(cboProduttore, 0)
        Utility.SetDropDownValuePair(cboCategoria, 0)
        ' With exactly two entries in the type list, key 1 is preselected. Otherwise -1 is
        ' selected, so the user must choose a type before DatiObbligatoriCliente accepts the form.
        If cboTipologia.Items.Count = 2 Then
            Utility.SetDropDownValuePair(cboTipologia, 1)
        Else
            Utility.SetDropDownValuePair(cboTipologia, -1)
        End If
        txtscortaminima.Text = "0"
        txt_giacenza.Text = "0"

        ' Falls back to -1 on both VAT combos when no default rate exists.
        Dim DefaultAliquota As KeyValuePair = (New RepoIva).PredefinitoID
        If DefaultAliquota IsNot Nothing Then
            Utility.SetDropDownValuePair(cboAliquota, DefaultAliquota.Key)
            Utility.SetDropDownValuePair(CboIvaAcquisto, DefaultAliquota.Key)
        Else
            Utility.SetDropDownValuePair(cboAliquota, -1)
            Utility.SetDropDownValuePair(CboIvaAcquisto, -1)
        End If

        Utility.SetDropDownValuePair(cboUm, 0)
        Utility.SetDropDownValuePair(cboFornitore, 0)

        cboTipologia.Enabled = True
        txtPrezzo.Text = "0"
        txtCostoAcqIvaEsc.Text = "0"
        txtCostoAcqIvaInc.Text = "0"
        pnlGiacenze.Visible = False
        txtPrezzoIvato.Text = ""
        txtSconto.Text = ""
        txtAltezza.Text = ""
        txtLarghezza.Text = ""
        txtProfondita.Text = ""
        txtPeso.Text = ""
        ClearSubProdotti()
        ' Back to 0, so the next save inserts a new product instead of updating the one just
        ' saved.
        IdProdotto = 0
        cmdSave.Text = "Inserisci"
    End Sub


    ''' <summary>
    ''' Runs from both constructors after InitializeComponent, because it attaches handlers to
    ''' designer-created controls that must already exist. The KeyPress filters limit discount and
    ''' minimum stock to integers, and prices, costs and dimensions to decimals.
    ''' </summary>
    Private Sub MyInitComponents()
        _BLLAssProProdotti = New GSBLL.Prodotti.BLLAssProdottoProdotti()

        AddHandler Me.txtSconto.KeyPress, AddressOf Utility.TextBox_KeyPressInteger

        AddHandler Me.txtPrezzo.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtPrezzoIvato.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtCostoAcqIvaEsc.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtCostoAcqIvaInc.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtAltezza.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        ' Dimensions and weight get the same Enter/Leave formatting helpers as amounts.
        AddHandler Me.txtAltezza.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler Me.txtAltezza.Leave, AddressOf Utility.TextBox_LeaveEuro

        AddHandler Me.txtLarghezza.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtLarghezza.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler Me.txtLarghezza.Leave, AddressOf Utility.TextBox_LeaveEuro
        AddHandler Me.txtProfondita.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal

        AddHandler Me.txtProfondita.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler Me.txtProfondita.Leave, AddressOf Utility.TextBox_LeaveEuro
        AddHandler Me.txtPeso.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler Me.txtPeso.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler Me.txtPeso.Leave, AddressOf Utility.TextBox_LeaveEuro

        AddHandler Me.txtscortaminima.KeyPress, AddressOf Utility.TextBox_KeyPressInteger

        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        MyInitComponents()
    End Sub

    ''' <summary>
    ''' Used to open the form already holding a product name.
    ''' </summary>
    Public Sub New(ByVal NomeProd As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        MyInitComponents()
        ' Only stored here; the Load handler copies it into txtNome.
        DesNuovoProdotto = NomeProd
    End Sub

    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Collects every missing required item into one message and shows it once. The required items
    ''' are a type other than -1, a non-blank name and a sale VAT rate. Returns False when anything
    ''' is missing, and cmdSave_Click then stops.
    ''' </summary>
    Private Function DatiObbligatoriCliente() As Boolean
        Dim ris As Boolean

        Dim msg As String = ""


        If cboTipologia.SelectedValue = -1 Then
            msg &= vbCrLf & " - Selezionare una tipologia"
        End If


        If Me.txtNome.Text.Trim.Equals("") Then
            msg &= vbCrLf & " - Inserire Nome"
        End If

        ' A missing or unparsable selection becomes -1, which counts as no rate.
        If Utility.TryParse(cboAliquota.SelectedValue, -1) = -1 Then
            msg &= vbCrLf & " - Selezionare aliquota IVA"
        End If

        If Not msg.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & msg, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ris = False
        Else
            ris = True
        End If

        Return ris
    End Function

    Private Sub CboProdotto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CboProdotto.KeyDown
        CboProdotto.DroppedDown = False
    End Sub

    ''' <summary>
    ''' Binds CboProdotto by the property names "nome" and "idprodotto" of the items in
    ''' ListaProdottiListe. Sub-products are chosen from this list.
    ''' </summary>
    Public Sub LoadProdotti()
        CboProdotto.DisplayMember = "nome"
        CboProdotto.ValueMember = "idprodotto"
        Dim rProd As New RepoProdotti
        CboProdotto.DataSource = rProd.ListaProdottiListe
        rProd = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the stored associations of IdProdotto. Cells 0, 1 and 3 are filled,
    ''' and the icon cell shows the column's image.
    ''' </summary>
    Private Sub LoadSubProdotti()

        dgrProdotti.Rows.Clear()
        For Each _item In _BLLAssProProdotti.getListaSubProdotti(IdProdotto)
            Dim Row As New DataGridViewRow
            Row.CreateCells(dgrProdotti)
            Dim i As Integer = 0


            Row.Cells(i).Value = _item.Id_AssProdotti
            i += 1

            Row.Cells(i).Value = _item.Id_Prodotto
            ' Adding 2 skips the icon column at index 2 and lands on the name column at index 3.
            i += 2

            Row.Cells(i).Value = _item.NomeProdotto

            dgrProdotti.Rows.Add(Row)
        Next
        dgrProdotti.ClearSelection()
    End Sub

    ''' <summary>
    ''' Acts only on the delete column of a data row; RowIndex -1 is the header. The row is removed
    ''' only from the grid, and the database follows at the next save, which rewrites the
    ''' associations from the grid.
    ''' </summary>
    Private Sub dgrProdotti_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrProdotti.CellClick
        Try
            If e.RowIndex <> -1 Then

                If e.ColumnIndex = 2 Then
                    If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                        Return
                    End If

                    ' Subtracts the removed sub-product's price and cost from the parent's fields
                    ' before the row and its id disappear.
                    AggiornaImportiProdottoPadre(Utilities.TryParse(dgrProdotti.Rows(e.RowIndex).Cells(1).Value, 0), False)
                    dgrProdotti.Rows.RemoveAt(e.RowIndex)
                End If
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Validates the input, copies the fields into a ClsProdotto, then inserts or updates the
    ''' product and its associations in one transaction. The form is refreshed only after the commit
    ''' succeeds.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            If Not DatiObbligatoriCliente() Then
                Return
            End If


            Dim _ClsProdotto As New ClsProdotto()
            _ClsProdotto.idTipologia = cboTipologia.SelectedValue
            _ClsProdotto.Nome = Utility.TryParse(txtNome.Text, "")
            _ClsProdotto.Descrizione = Utility.TryParse(txtDescrizione.Text, "")
            _ClsProdotto.Rif = Utility.TryParse(txtRiferimento.Text, "")
            _ClsProdotto.CodBarre = Utility.TryParse(txtEan.Text, "")
            ' The net price is kept to 4 decimals; weight and dimensions below are kept to 2.
            _ClsProdotto.prezzo = Math.Round(Utility.tryparseDecimal(txtPrezzo.Text, 0), 4) ' DecimalDb
            _ClsProdotto.idIva = Utility.TryParse(cboAliquota.SelectedValue, -1)
            _ClsProdotto.raee = 0 ' DecimalDb
            ' Math.Round without digits rounds to a whole number using banker's rounding, so 12.5
            ' becomes 12 and 13.5 becomes 14. Values outside 0 to 99, such as 150, are stored as
            ' 0.
            Dim scontoPerc As Decimal = Math.Round(Utility.tryparseDecimal(txtSconto.Text, 0)) 'la percentuale di sconto massima può essere 99
            If scontoPerc > 99 Or scontoPerc < 0 Then scontoPerc = 0D
            _ClsProdotto.sconto = scontoPerc ' DecimalDb
            _ClsProdotto.idmisura = Utility.TryParse(cboUm.SelectedValue, 0)
            _ClsProdotto.idProduttore = Utility.TryParse(cboProduttore.SelectedValue, 0)
            _ClsProdotto.idFornitore = Utility.TryParse(cboFornitore.SelectedValue, 0)
            _ClsProdotto.idCategoria = Utility.TryParse(cboCategoria.SelectedValue, 0)
            _ClsProdotto.peso = Math.Round(Utility.tryparseDecimal(txtPeso.Text, 0), 2) ' DecimalDb
            _ClsProdotto.lenght = Math.Round(Utility.tryparseDecimal(txtProfondita.Text, 0), 2) ' DecimalDb
            _ClsProdotto.height = Math.Round(Utility.tryparseDecimal(txtAltezza.Text, 0), 2) ' DecimalDb
            _ClsProdotto.width = Math.Round(Utility.tryparseDecimal(txtLarghezza.Text, 0), 2) ' DecimalDb
            _ClsProdotto.IdIvaAcquisto = Utility.TryParse(CboIvaAcquisto.SelectedValue, -1)
            _ClsProdotto.costoAcquisto = Math.Round(Utility.tryparseDecimal(txtCostoAcqIvaEsc.Text, 0), 4) ' DecimalDb
            _ClsProdotto.ScortaMinima = Utility.TryParse(txtscortaminima.Text, 0)

            Dim InsertProd As Boolean = True
            Using db As New GSDataModel
                ' Serializable isolation keeps the product row and its association rows consistent
                ' for the whole save. Every error inside rolls everything back.
                Using dbTransaction = db.Database.BeginTransaction(Data.IsolationLevel.Serializable)
                    Try
                        If IdProdotto <> 0 Then
                            InsertProd = False

                            'modifica
                            Dim ModificaPd As Prodotto = db.Prodotto.FirstOrDefault(Function(c) c.idProdotto = IdProdotto)
                            ModificaPd.nome = _ClsProdotto.Nome
                            ModificaPd.descrizione = _ClsProdotto.Descrizione
                            ModificaPd.riferimento = _ClsProdotto.Rif
                            ModificaPd.ean = _ClsProdotto.CodBarre
                            ModificaPd.tipologia = _ClsProdotto.idTipologia
                            ModificaPd.prezzo = _ClsProdotto.prezzo
                            ' -1, meaning no rate selected, is stored as Nothing instead of an id.
                            ' The 0 checks below do the same for unit, producer, supplier and
                            ' category.
                            ModificaPd.idIva = IIf(_ClsProdotto.idIva = -1, Nothing, _ClsProdotto.idIva)
                            ModificaPd.raee = _ClsProdotto.raee
                            ModificaPd.ScortaMinima = _ClsProdotto.ScortaMinima
                            ModificaPd.sconto = _ClsProdotto.sconto
                            ModificaPd.idMisura = IIf(_ClsProdotto.idmisura = 0, Nothing, _ClsProdotto.idmisura)
                            ModificaPd.idProduttore = IIf(_ClsProdotto.idProduttore = 0, Nothing, _ClsProdotto.idProduttore)
                            ModificaPd.idFornitore = IIf(_ClsProdotto.idFornitore = 0, Nothing, _ClsProdotto.idFornitore)
                            ModificaPd.idCategoria = IIf(_ClsProdotto.idCategoria = 0, Nothing, _ClsProdotto.idCategoria)
                            ModificaPd.peso = _ClsProdotto.peso
                            ModificaPd.l = _ClsProdotto.lenght
                            ModificaPd.w = _ClsProdotto.width
                            ModificaPd.h = _ClsProdotto.height

                            ModificaPd.IdIvaAcquisto = IIf(_ClsProdotto.IdIvaAcquisto = -1, Nothing, _ClsProdotto.IdIvaAcquisto)
                            ModificaPd.CostoAcquisto = _ClsProdotto.costoAcquisto

                            ' Deletes every existing association of this parent. The loop below
                            ' re-adds one per grid row, so after a save the stored list matches
                            ' the grid exactly.
                            db.Ass_ProdottoProdotti.RemoveRange(db.Ass_ProdottoProdotti.Where(Function(f) (f.Id_ProdottoPadre = IdProdotto)).ToList)
                            db.SaveChanges()
                        Else
                            Dim _Prodotto As New Prodotto()
                            _Prodotto.nome = _ClsProdotto.Nome
                            _Prodotto.descrizione = _ClsProdotto.Descrizione
                            _Prodotto.riferimento = _ClsProdotto.Rif
                            _Prodotto.ean = _ClsProdotto.CodBarre
                            _Prodotto.tipologia = _ClsProdotto.idTipologia
                            _Prodotto.prezzo = _ClsProdotto.prezzo
                            _Prodotto.idIva = IIf(_ClsProdotto.idIva = -1, Nothing, _ClsProdotto.idIva)
                            _Prodotto.raee = _ClsProdotto.raee
                            _Prodotto.ScortaMinima = _ClsProdotto.ScortaMinima
                            _Prodotto.sconto = _ClsProdotto.sconto
                            _Prodotto.idMisura = IIf(_ClsProdotto.idmisura = 0, Nothing, _ClsProdotto.idmisura)
                            _Prodotto.idProduttore = IIf(_ClsProdotto.idProduttore = 0, Nothing, _ClsProdotto.idProduttore)
                            _Prodotto.idFornitore = IIf(_ClsProdotto.idFornitore = 0, Nothing, _ClsProdotto.idFornitore)
                            _Prodotto.idCategoria = IIf(_ClsProdotto.idCategoria = 0, Nothing, _ClsProdotto.idCategoria)
                            _Prodotto.peso = _ClsProdotto.peso
                            _Prodotto.l = _ClsProdotto.lenght
                            _Prodotto.w = _ClsProdotto.width
                            _Prodotto.h = _ClsProdotto.height
                            ' New products are always created as active.
                            _Prodotto.attivo = True
                            _Prodotto.IdIvaAcquisto = IIf(_ClsProdotto.IdIvaAcquisto = -1, Nothing, _ClsProdotto.IdIvaAcquisto)
                            _Prodotto.CostoAcquisto = _ClsProdotto.costoAcquisto
                            db.Prodotto.Add(_Prodotto)
                            ' Saving here makes the database-generated id available, so the
                            ' association rows below can point at the new product.
                            db.SaveChanges()
                            IdProdotto = _Prodotto.idProdotto
                        End If

                        ' Each grid row becomes one association, using the sub-product id from
                        ' hidden cell 1.
                        For Each row As DataGridViewRow In dgrProdotti.Rows
                            db.Ass_ProdottoProdotti.Add(New Ass_ProdottoProdotti() With {.Id_ProdottoPadre = IdProdotto, .Id_Prodotto = Utility.TryParse(row.Cells(1).Value, 0)})
                        Next

                        db.SaveChanges()
                        dbTransaction.Commit()
                    Catch ex As Exception
                        ' After a failed insert, IdProdotto may already hold the id of the
                        ' rolled-back row. Resetting it makes the next attempt insert again.
                        If InsertProd Then IdProdotto = 0
                        dbTransaction.Rollback()
                        Throw
                    End Try
                End Using
            End Using
            ' After an insert, the form is cleared for the next product. After an update, the grid
            ' is reloaded so column 0 holds the new association ids.
            If InsertProd Then
                ClearPanelDettagli()
                InitGrigliaProdotti()
            Else
                LoadSubProdotti()
            End If
            MessageBox.Show("Prodotto salvato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Utility.RefreshProdotti()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The TextChanged handler is attached only while this field has focus. When the gross field is
    ''' being edited and AggiornaPrezzo writes txtPrezzo, no handler fires back, which avoids a
    ''' recompute loop. Because it is attached before EuroIn reformats the text, that reformat
    ''' already recomputes the gross price.
    ''' </summary>
    Private Sub txtPrezzo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrezzo.Enter
        AddHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If Not (txtPrezzo.Text.Trim = String.Empty) Then
            txtPrezzo.Text = Utility.EuroIn(txtPrezzo.Text, 4)
        End If
    End Sub

    ''' <summary>
    ''' Detaching first means the EuroOut reformat below, with 4 decimals, does not recompute the
    ''' gross price.
    ''' </summary>
    Private Sub txtPrezzo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrezzo.Leave
        RemoveHandler txtPrezzo.TextChanged, AddressOf txtPrezzo_TextChanged
        If Not (txtPrezzo.Text.Trim = String.Empty) Then
            txtPrezzo.Text = Utility.EuroOut(Utility.tryparseDecimal(txtPrezzo.Text, 0), 4)
        End If
    End Sub


    Private Sub txtPrezzoIvato_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrezzoIvato.Leave
        RemoveHandler txtPrezzoIvato.TextChanged, AddressOf txtPrezzoIvato_TextChanged
        If Not (txtPrezzoIvato.Text.Trim = String.Empty) Then
            txtPrezzoIvato.Text = Utility.EuroOut(Utility.tryparseDecimal(txtPrezzoIvato.Text, 0), "2")
        End If
    End Sub

    ''' <summary>
    ''' Unlike txtPrezzo_Enter, the handler is attached after the EuroIn reformat, so entering the
    ''' field does not recompute the net price.
    ''' </summary>
    Private Sub txtPrezzoIvato_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrezzoIvato.Enter
        If Not (txtPrezzoIvato.Text.Trim = String.Empty) Then
            txtPrezzoIvato.Text = Utility.EuroIn(txtPrezzoIvato.Text, "2")
        End If
        AddHandler txtPrezzoIvato.TextChanged, AddressOf txtPrezzoIvato_TextChanged
    End Sub


    Private Sub txtPrezzoIvato_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AggiornaPrezzo()
    End Sub

    Private Sub txtPrezzo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AggiornaPrezzoIvato()
    End Sub

    ''' <summary>
    ''' Inverse of AggiornaPrezzoIvato: gross 122 at a rate of 22 gives 122 / 1.22 = 100, written
    ''' with 4 decimals. Nothing is written when the gross value is not positive.
    ''' </summary>
    Private Sub AggiornaPrezzo()
        Dim prezzoIvato As Decimal = Utility.tryparseDecimal(txtPrezzoIvato.Text, 0)
        If prezzoIvato > 0 Then
            Dim rIva As New RepoIva
            Dim IdIva As Integer = Utility.TryParse(cboAliquota.SelectedValue, 0)
            Dim PrezzoSenzaIva As Decimal = prezzoIvato
            If IdIva > 0 Then
                Dim iva As Iva = rIva.getIvaById(IdIva)
                PrezzoSenzaIva = prezzoIvato / (1 + iva.tasso / 100)
                iva = Nothing
            End If
            txtPrezzo.Text = Utility.EuroOut(PrezzoSenzaIva, 4)
        End If
    End Sub


    ''' <summary>
    ''' Same focus-scoped handler scheme as txtPrezzo_Enter, applied to the net purchase cost.
    ''' </summary>
    Private Sub txtCostoAcqIvaEsc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostoAcqIvaEsc.Enter
        AddHandler txtCostoAcqIvaEsc.TextChanged, AddressOf txtCostoAcqIvaEsc_TextChanged

        If Not (txtCostoAcqIvaEsc.Text.Trim = String.Empty) Then
            txtCostoAcqIvaEsc.Text = Utility.EuroIn(txtCostoAcqIvaEsc.Text, 4)
        End If

    End Sub

    Private Sub txtCostoAcqIvaEsc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostoAcqIvaEsc.Leave

        RemoveHandler txtCostoAcqIvaEsc.TextChanged, AddressOf txtCostoAcqIvaEsc_TextChanged

        If Not (txtCostoAcqIvaEsc.Text.Trim = String.Empty) Then
            txtCostoAcqIvaEsc.Text = Utility.EuroOut(Utility.tryparseDecimal(txtCostoAcqIvaEsc.Text, 0), 4)
        End If

    End Sub


    Private Sub txtCostoAcqIvaInc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostoAcqIvaInc.Leave

        RemoveHandler txtCostoAcqIvaInc.TextChanged, AddressOf txtCostoAcqIvaInc_TextChanged

        If Not (txtCostoAcqIvaInc.Text.Trim = String.Empty) Then
            txtCostoAcqIvaInc.Text = Utility.EuroOut(Utility.tryparseDecimal(txtCostoAcqIvaInc.Text, 0), "2")
        End If

    End Sub


    ''' <summary>
    ''' As in txtPrezzoIvato_Enter, the handler is attached only after the reformat.
    ''' </summary>
    Private Sub txtCostoAcqIvaInc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostoAcqIvaInc.Enter

        If Not (txtCostoAcqIvaInc.Text.Trim = String.Empty) Then
            txtCostoAcqIvaInc.Text = Utility.EuroIn(txtCostoAcqIvaInc.Text, "2")
        End If

        AddHandler txtCostoAcqIvaInc.TextChanged, AddressOf txtCostoAcqIvaInc_TextChanged

    End Sub

    Private Sub txtCostoAcqIvaInc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AggiornaCosto()
    End Sub

    Private Sub txtCostoAcqIvaEsc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AggiornaCostoIvato()
    End Sub

    ''' <summary>
    ''' Derives the net purchase cost from the VAT-inclusive cost and the purchase rate, for example
    ''' 61 at 22 gives 50.
    ''' </summary>
    Private Sub AggiornaCosto()
        Dim CostoIvato As Decimal = Utility.tryparseDecimal(txtCostoAcqIvaInc.Text, 0)
        If CostoIvato > 0 Then
            Dim rIva As New RepoIva
            Dim IdIva As Integer = Utility.TryParse(CboIvaAcquisto.SelectedValue, 0)
            Dim CostoSenzaIva As Decimal = CostoIvato
            If IdIva > 0 Then
                Dim iva As Iva = rIva.getIvaById(IdIva)
                CostoSenzaIva = CostoIvato / (1 + iva.tasso / 100)
                iva = Nothing
            End If
            txtCostoAcqIvaEsc.Text = Utility.EuroOut(CostoSenzaIva, 4)
        End If
    End Sub

    ''' <summary>
    ''' Puts the product picked in the search dialog into CboProdotto; the user still confirms it
    ''' with cmdSaveProdotti.
    ''' </summary>
    Public Sub SelectProdottoFromSearch(ByVal id As Integer) Implements ICalledFormSelProdotto.SelectProdottoFromSearch
        Utility.SetDropDownValueProdottiLista(CboProdotto, id)
    End Sub

    ''' <summary>
    ''' Writes the chosen product into a new or an existing grid row. For a new row, cell 0 stays
    ''' empty until a save and reload fill in the association id.
    ''' </summary>
    Private Sub cmdSaveProdotti_Click(sender As Object, e As EventArgs) Handles cmdSaveProdotti.Click
        Try
            If Not DatiObbligatoriSubProdotti() Then Return

            Dim Row As New DataGridViewRow
            If RowIndexIndirizzo = -1 Then Row.CreateCells(dgrProdotti) Else Row = dgrProdotti.Rows(RowIndexIndirizzo)

            Dim i As Integer = 1

            Dim _idProdotto As Long = Utility.TryParse(CboProdotto.SelectedValue, 0)
            Row.Cells(i).Value = _idProdotto
            ' Skips the icon column, as in LoadSubProdotti.
            i += 2
            Row.Cells(i).Value = CboProdotto.Text
            If RowIndexIndirizzo = -1 Then dgrProdotti.Rows.Add(Row)

            ClearSubProdotti()

            ' Runs after ClearSubProdotti, using the id captured before the combo was cleared.
            AggiornaImportiProdottoPadre(_idProdotto, True)


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the sub-product by id and adds its net price and net purchase cost to the parent's
    ''' fields, or subtracts them when Add is False. For example, 10.00 plus 4.50 gives 14.50. The
    ''' results are written with 2 decimals, and the VAT-inclusive fields are then recomputed. The
    ''' IdProdotto parameter hides the form field of the same name.
    ''' </summary>
    Public Sub AggiornaImportiProdottoPadre(IdProdotto As Long, Add As Boolean)
        Dim _ClsProdotto As New ClsProdotto(IdProdotto)
        Dim prezzo As Decimal = Utility.tryparseDecimal(txtPrezzo.Text, 0)
        Dim costo As Decimal = Utility.tryparseDecimal(txtCostoAcqIvaEsc.Text, 0)

        If Add Then
            txtPrezzo.Text = Utility.EuroOut(prezzo + _ClsProdotto.prezzo, "2")
            txtCostoAcqIvaEsc.Text = Utility.EuroOut(costo + _ClsProdotto.costoAcquisto, "2")
        Else
            txtPrezzo.Text = Utility.EuroOut(prezzo - _ClsProdotto.prezzo, "2")
            txtCostoAcqIvaEsc.Text = Utility.EuroOut(costo - _ClsProdotto.costoAcquisto, "2")
        End If
        AggiornaPrezzoIvato()
        AggiornaCostoIvato()
    End Sub

    ''' <summary>
    ''' Returns the sub-product editor to add mode.
    ''' </summary>
    Private Sub ClearSubProdotti()
        RowIndexIndirizzo = -1
        CboProdotto.Text = ""
        cmdSaveProdotti.Text = "Aggiungi"

    End Sub

    ''' <summary>
    ''' Requires a selected product and rejects one that is already in the grid. The row currently
    ''' being edited is ignored in that check, so a row can be saved again with its own product.
    ''' </summary>
    Private Function DatiObbligatoriSubProdotti() As Boolean
        Dim ris As Boolean
        Dim msg As String = ""
        Dim id_prodotto As Integer = 0
        ' OrElse makes sure a Nothing value is never compared with 0.
        If CboProdotto.SelectedValue Is Nothing OrElse CboProdotto.SelectedValue = 0 Then
            msg &= vbCrLf & " - Prodotto"
        Else
            id_prodotto = Utility.TryParse(CboProdotto.SelectedValue, 0)
        End If
        If id_prodotto > 0 Then
            For i As Integer = 0 To dgrProdotti.Rows.Count - 1
                If id_prodotto = Utility.TryParse(dgrProdotti.Rows(i).Cells(1).Value, 0) And Not (RowIndexIndirizzo = i) Then
                    msg &= vbCrLf & " - Prodotto già inserito"
                    Exit For
                End If
            Next
        End If
        If Not msg.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & msg, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ris = False
        Else
            ris = True
        End If

        Return ris
    End Function

End Class
