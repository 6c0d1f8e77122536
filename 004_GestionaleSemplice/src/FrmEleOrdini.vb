Imports GestionaleSempliceDataModels

''' <summary>
''' Customer orders list: BLLOrdini (Sel_ListaOrdiniPaging) with dates, number, order states,
''' product and customer filters; open or create in Fattura (tipologia 7), delete, export.
''' </summary>
Public Class FrmEleOrdini
    Public FormCalled As Form
    ''' <summary>
    ''' Customer the list opens filtered on; 0 for all.
    ''' </summary>
    Public PreSelByIdCliente As Integer

    Dim _ListaStati As List(Of JalleNor.KeyPairValues(Of Byte))

#Region "FORM e Griglia"
    ''' <summary>
    ''' InitGriglia runs first because LoadGriglia exits while the grid has no columns, and the
    ''' filter combos are filled before the first load so that LoadDataset already reads the
    ''' preselected customer.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            LoadCboFiltri()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' States with an empty label are skipped, so they can be neither checked nor matched. The
    ''' customer preselection is applied after the DataSource is set, because it picks among the
    ''' items already loaded.
    ''' </summary>
    Public Sub LoadCboFiltri()
        _ListaStati = New List(Of JalleNor.KeyPairValues(Of Byte))
        For Each stato In New GSBLL.Ordini.BLLBasStatoOrdine().getListaPerDropDown
            If stato.Value <> "" Then
                chkStatoOrdine.Items.Add(stato.Value)
                _ListaStati.Add(stato)
            End If
        Next
        CboProdotto.DisplayMember = "nome"
        CboProdotto.ValueMember = "idProdotto"
        CboCliente.DisplayMember = "Value"
        CboCliente.ValueMember = "Key"
        Using repo As New RepoProdotti
            CboProdotto.DataSource = repo.ListaProdottiListe
        End Using
        Using repo As New RepoClienti
            CboCliente.DataSource = repo.ListaClienti
        End Using
        Utility.SetDropDownValuePairInt(CboCliente, PreSelByIdCliente)
    End Sub

    Private Sub InitGriglia()
        GsGrid.CmdNuovoVisibile = Utility.CountOrdini()
        GsGrid.CmdEsportaVisibile = True
        GsGrid.InitLista(PrivateModels.Enum.EnumIdTipoGridControl.EleOrdini)
        GsGrid.ProjectName = Utility.projectName
    End Sub

    ''' <summary>
    ''' The checked order states as their ids joined by commas, e.g. "2,3"; "" when none.
    ''' </summary>
    Private Function EstraiSelStatoOrdine() As String
        ' Each checked item's text is looked up by label in _ListaStati to get its Byte key. This
        ' relies on both lists holding the same labels, and two states sharing a label would both
        ' give the first one's key.
        Return String.Join(",", chkStatoOrdine.CheckBoxItems.FindAll(Function(p) p.Checked).Select(Function(s) _ListaStati.Find(Function(sel) sel.Value = s.Text).Key))
    End Function

    ''' <summary>
    ''' Pagesize -1 keeps the grid's own page size, and the export passes 0, which is handed to
    ''' BLLOrdini as it is. An unchecked date picker leaves its bound unset, and the other filters
    ''' are read from the current controls.
    ''' </summary>
    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        Dim filtri As New JalleNor.Ordini.DTOListaOrdiniFiltri
        With filtri
            .NPagina = GsGrid.NumeroPagina
            .SizePagina = IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize)
            .OrderBY = GsGrid.OrderBy
            If dtDal.Checked Then .DataDal = dtDal.Value.Date
            If DtAl.Checked Then .DataAl = DtAl.Value.Date
            .NumDoc = txt_numeroDoc.Text.Trim
            .StatoOrdine = EstraiSelStatoOrdine()
            ' A product filter is sent only when the selected value parses to a positive number,
            ' and then as its text, so idProdotto 12 gives "12" while no selection gives "". IIf
            ' evaluates both branches, so both TryParse calls always run.
            .SelProdotti = IIf(Utility.TryParse(CboProdotto.SelectedValue, 0) > 0, Utility.TryParse(CboProdotto.SelectedValue, ""), "")
            ' A selected value that does not parse gives 0, the same value PreSelByIdCliente uses
            ' for all customers.
            .SelIdCliente = Utility.TryParse(CboCliente.SelectedValue, 0)
        End With
        Return New GSBLL.Ordini.BLLOrdini().getLista(filtri)
    End Function

    Public Sub LoadGriglia()
        Try
            ' Until InitGriglia has given the grid its columns, nothing is loaded.
            If GsGrid.DGGridView.Columns.Count = 0 Then Exit Sub
            GsGrid.DataSource = LoadDataset(-1)
            GsGrid.LoadZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region

#Region "Eventi"
    ''' <summary>
    ''' The clicked row's id opens Fattura on that order. The list is reloaded after the dialog
    ''' closes so that edits made there appear, and Finally restores the cursor even if the form
    ''' throws.
    ''' </summary>
    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            Cursor = Cursors.WaitCursor
            Dim frm As New Fattura With {.idOrdine = Utility.TryParse(e.IdValue, 0), .tipologia = PrivateModels.Enum.TipologiaDocumenti.Ordine}
            frm.ShowDialog()
            frm.Dispose()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The grid row is removed only after DeleteDocAttivo returns, so a delete that throws leaves
    ''' the row in place. The rest of the page is not reloaded.
    ''' </summary>
    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            ClsOrdini.DeleteDocAttivo(Utility.TryParse(e.IdValue, 0), PrivateModels.Enum.TipologiaDocumenti.Ordine, 0)
            GsGrid.RemoveAt(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' idOrdine 0 opens Fattura on a new order of the same tipologia.
    ''' </summary>
    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            Cursor = Cursors.WaitCursor
            Dim frm As New Fattura With {.idOrdine = 0, .tipologia = PrivateModels.Enum.TipologiaDocumenti.Ordine}
            frm.ShowDialog()
            frm.Dispose()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Paging reloads with the grid's current page and sort order and keeps the filters as they
    ''' are.
    ''' </summary>
    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        LoadGriglia()
    End Sub

    ''' <summary>
    ''' A new search restarts from page 1, so a narrower filter cannot leave the grid past its last
    ''' page. When ControlloDate rejects the range, nothing is reloaded.
    ''' </summary>
    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Try
            If Utility.ControlloDate(Me.dtDal, Me.DtAl) Then
                Me.GsGrid.NumeroPagina = 1
                LoadGriglia()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The form's KeyDown sees keys typed in child controls only when KeyPreview is on. Passing
    ''' Nothing works because the search handler ignores its arguments.
    ''' </summary>
    Private Sub Frm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The export loads with page size 0 and leaves that dataset in the grid after exporting, until
    ''' the next load replaces it.
    ''' </summary>
    Private Sub CmdEsporta_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdEsportaClick
        Try
            Me.GsGrid.DataSource = LoadDataset(0)
            Me.GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region
End Class
