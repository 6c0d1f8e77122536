' Lists payments in a paged grid, filtered by recipient text, incoming and outgoing flags, settled
' state, checked payment types and an optional date range, all read from the form controls and
' passed to the stored procedure Sel_ListaPagamentiPaging. On load the grid is set up, the
' payment-type checklist is filled, and the first page is fetched. Search, the Enter key, paging
' and export all build their query through LoadDataset. LoadGriglia also shows income, outgoing
' and balance totals taken from the first returned row. Double-clicking a row opens a sales or
' purchase invoice dialog, depending on a value in that row.
Imports MySql.Data.MySqlClient
Public Class FrmElePagamenti

    ''' <summary>
    ''' Mirrors the items added to chkTipoPagamento, so a checked label can be turned back into its
    ''' key; it is filled by LoadPagamenti and read by EstraiSelTipoPagamento.
    ''' </summary>
    Dim _ListaTipoPaga As List(Of JalleNor.KeyPairValues(Of Integer))

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' InitGriglia runs first so the grid is configured before LoadGriglia, which returns
            ' early while the grid has no columns.
            InitGriglia()
            LoadPagamenti()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    Private Sub InitGriglia()
        GsGrid.CmdNuovoVisibile = False
        GsGrid.CmdEsportaVisibile = True
        GsGrid.InitLista(5)
        GsGrid.ProjectName = Utility.projectName
    End Sub

    ''' <summary>
    ''' Estrae Tipo pagamento selezionati in una stringa
    ''' </summary>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Private Function EstraiSelTipoPagamento() As String
        Dim strSel As String
        Try

            Dim selectedItems As List(Of PresentationControls.CheckBoxComboBoxItem) = chkTipoPagamento.CheckBoxItems.FindAll(Function(p) p.Checked = True)
            strSel = ""

            ' Each checked label is matched by Value in _ListaTipoPaga and its Key is appended
            ' with a comma; checking the items with keys 2 and 5 gives "2,5," before trimming.
            ' With duplicate labels, Find returns the first match.
            chkTipoPagamento.CheckBoxItems.FindAll(Function(p) p.Checked = True).ForEach(Sub(s) strSel = strSel & _ListaTipoPaga.Find(Function(sel) sel.Value = s.Text).Key & ",")

            ' Drops the trailing comma; when nothing is checked the result stays an empty string.
            If strSel.Length > 0 Then
                strSel = strSel.Substring(0, strSel.Length - 1)
            End If
            Return strSel
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub LoadPagamenti()
        Dim myBll As New GSBLL.Pagamenti.BLLBasTipoPagamento
        _ListaTipoPaga = New List(Of JalleNor.KeyPairValues(Of Integer))
        For Each pagamenti In myBll.getListaPerDropDown
            ' Entries with an empty label are left out of both the checklist and the list.
            If pagamenti.Value <> "" Then
                chkTipoPagamento.Items.Add(pagamenti.Value)
                _ListaTipoPaga.Add(pagamenti)
            End If
        Next
        myBll = Nothing
    End Sub

    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        Try
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub CmdEsporta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GsGrid.CmdEsportaClick
        Try
            ' Sends 0 as the page size instead of the grid's records-per-page value, and replaces
            ' the grid's data with that result before exporting.
            Me.GsGrid.DataSource = LoadDataset(0)
            GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btn_cerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cerca.Click
        Try
            If Utility.ControlloDate(dtDal, DtAl) Then
                ' Goes back to page 1 so a new filter starts from the first page of its own
                ' result.
                GsGrid.NumeroPagina = 1
                LoadGriglia()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        Try

            Dim strDest As String = txtdestinatario.Text.Replace("'", "''")

            Dim Entrata As Integer = 0
            Dim Uscita As Integer = 0

            If chkEntrata.Checked Then Entrata = 1
            If chkUscita.Checked Then Uscita = 1

            ' -1 means no settled filter; if both options were checked, OptSaldato would win
            ' because it is tested last.
            Dim Saldato As Integer = -1
            If optDaSaldare.Checked Then Saldato = 0
            If OptSaldato.Checked Then Saldato = 1


            Dim ds As New DataSet
            Dim da As New MySqlDataAdapter("Sel_ListaPagamentiPaging", GestionaleSempliceDataModels.CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@intPage", GsGrid.NumeroPagina)
            ' The default -1 uses the grid's records-per-page; any other value, such as 0 from
            ' export, is sent as given.
            da.SelectCommand.Parameters.AddWithValue("@intPageSize", IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize))
            ' Any '|' in the grid's sort string is replaced by a space before it is sent.
            da.SelectCommand.Parameters.AddWithValue("@OrderBY", GsGrid.OrderBy().Replace("|", " "))
            da.SelectCommand.Parameters.AddWithValue("@varchar", strDest)

            da.SelectCommand.Parameters.AddWithValue("@ChkEntrata", Entrata)
            da.SelectCommand.Parameters.AddWithValue("@ChkUscita", Uscita)
            da.SelectCommand.Parameters.AddWithValue("@Saldato", Saldato)
            da.SelectCommand.Parameters.AddWithValue("@SelTipoPagamento", EstraiSelTipoPagamento)

            ' An unchecked date picker sends DBNull, so that end of the range is left open.
            If dtDal.Checked = True Then
                da.SelectCommand.Parameters.AddWithValue("@DataDal", dtDal.Value)
            Else
                da.SelectCommand.Parameters.AddWithValue("@DataDal", DBNull.Value)
            End If

            If DtAl.Checked = True Then
                da.SelectCommand.Parameters.AddWithValue("@DataAl", DtAl.Value)
            Else
                da.SelectCommand.Parameters.AddWithValue("@DataAl", DBNull.Value)
            End If

            da.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Sub LoadGriglia()
        Try

            ' Totals are reset first, so they read zero if the grid has no columns, no rows come
            ' back, or the load fails.
            lbl_TotaleEntrate.Text = Utility.EuroOut(0, "2")
            lbl_TotaleUscite.Text = Utility.EuroOut(0, "2")
            lblSaldo.Text = Utility.EuroOut(0, "2")

            If GsGrid.DGGridView.Columns.Count = 0 Then Exit Sub

            Dim newds As DataSet = LoadDataset()


            '***** Totali 
            If Utility.DatasetIsFull(newds) Then
                lbl_TotaleEntrate.Text = Utility.EuroOut(Utility.tryparseDecimal(newds.Tables(0).Rows(0).Item("SommaEntrate"), 0), "2")
                lbl_TotaleUscite.Text = Utility.EuroOut(Utility.tryparseDecimal(newds.Tables(0).Rows(0).Item("SommaUscite"), 0), "2")
                ' Balance is SommaEntrate minus SommaUscite from the first row; for example,
                ' 1500.00 in and 400.00 out shows 1100.00. Values that do not parse count as 0.
                lblSaldo.Text = Utility.EuroOut((Utility.tryparseDecimal(newds.Tables(0).Rows(0).Item("SommaEntrate"), 0) - Utility.tryparseDecimal(newds.Tables(0).Rows(0).Item("SommaUscite"), 0)), "2")
            End If

            GsGrid.DataSource = newds
            GsGrid.LoadZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            ' Loading is cleared in every case, including the early exit and errors.
            GsGrid.Loading = False
        End Try

    End Sub

    Private Sub Frm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter anywhere on the form runs the same search, including the date check.
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub dgLista_CellDoubleClick(ByVal sender As Object, ByVal e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellDoubleClick

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim IdOrdine As Integer = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(1).Value, 0)

            '***** Controllo se Acquisto o Vendita
            If IdOrdine > 0 Then
                Dim frmf As New Fattura()
                frmf.idOrdine = IdOrdine
                frmf.tipologia = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(3).Value, 0)
                frmf.IdSottoTipoFattura = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(12).Value, 0)
                frmf.FromPagamenti = True
                frmf.ShowDialog()
            Else
                Dim frmf As New FatturaAcquisto(Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(2).Value, 0), Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(3).Value, 4))
                frmf.FromPagamenti = True
                frmf.ShowDialog()
            End If

        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            ' The cursor is restored even when opening the dialog fails.
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
