Imports System.Reflection
Imports Xunit

''' <summary>
''' The grid's rules that the list forms rest on: pages from intTotalHits, paging and header
''' sorting asking the form to reload, and the id handed to the row events.
''' </summary>
Public Class ZalmeLiaTests

    ''' <summary>
    ''' Builds a one-table DataSet named "Table" in which every row repeats totale in intTotalHits,
    ''' so the grid must take its total from that field rather than from the row count; for example,
    ''' Pagina(120, 50) gives 50 rows that each report 120 hits. The id runs from 1 to righe, and
    ''' columns after Nome stay empty.
    ''' </summary>
    Private Shared Function Pagina(totale As Integer, righe As Integer) As DataSet
        Dim dt As New DataTable("Table")
        For Each c In {"intTotalHits", "idCliente", "Cognome", "Nome", "RagioneSociale", "pIva", "Cf", "email", "CelRiferimento"}
            dt.Columns.Add(c)
        Next
        For i As Integer = 1 To righe
            dt.Rows.Add(totale, i, "Cognome" & i, "Nome" & i)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Return ds
    End Function

    Private Shared Sub Chiama(target As Object, tipo As Type, metodo As String, arg As Object)
        ' The overload is chosen by the argument's runtime type, so arg must not be Nothing and
        ' its type must match the protected handler's parameter exactly.
        tipo.GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {arg.GetType}, Nothing).Invoke(target, {arg})
    End Sub

    Private Shared Sub Clicca(grid As ZalmeLia.ZalmeLia, nome As String)
        ' The search includes nested controls, and indexing the first match throws if no control
        ' has that name.
        Chiama(grid.Controls.Find(nome, True)(0), GetType(Button), "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Function Griglia(totale As Integer, righe As Integer) As ZalmeLia.ZalmeLia
        Dim grid As New ZalmeLia.ZalmeLia
        ' Every test calls InitLista, then sets DataSource, then calls LoadZalmeLia, in that
        ' order.
        grid.InitLista(9)
        grid.DataSource = Pagina(totale, righe)
        grid.LoadZalmeLia()
        Return grid
    End Function

    ''' <summary>
    ''' The page count is the total divided by the page size, rounded up: 120/50 gives 3, 100/50
    ''' gives 2, 1 hit gives 1 page, and 0 hits give 0 pages.
    ''' </summary>
    <Theory>
    <InlineData(120, 50, 3)>
    <InlineData(100, 50, 2)>
    <InlineData(1, 50, 1)>
    <InlineData(0, 50, 0)>
    Public Sub TotalePagine_FromTotalHits(totale As Integer, perPagina As Integer, pagine As Integer)
        Dim grid As New ZalmeLia.ZalmeLia With {.RecordPerPagina = perPagina}
        grid.InitLista(9)
        grid.DataSource = Pagina(totale, Math.Min(totale, perPagina))
        grid.LoadZalmeLia()
        Assert.Equal(CLng(totale), grid.RecordTotali)
        Assert.Equal(pagine, grid.TotalePagine)
        Assert.Equal(Math.Min(totale, perPagina), grid.DGGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub Paging_MovesPageAndAsksReload()
        Dim grid = Griglia(120, 50)
        Dim ricariche As New List(Of Integer)
        ' The handler reads NumeroPagina while the event runs, so the page has already moved when
        ' the reload is asked for.
        AddHandler grid.ReloadGrigliaPaginazione, Sub() ricariche.Add(grid.NumeroPagina)

        ' From page 1, Precedente and Prima ask for no reload. Successiva gives 2 and Ultima gives
        ' 3. Successiva on the last page does nothing. Precedente then gives 2 and Prima gives 1.
        Clicca(grid, "CmdPrecedente")
        Clicca(grid, "CmdPrima")
        Clicca(grid, "CmdSuccessiva")
        Clicca(grid, "CmdUltima")
        Clicca(grid, "CmdSuccessiva")
        Clicca(grid, "CmdPrecedente")
        Clicca(grid, "CmdPrima")

        Assert.Equal({2, 3, 2, 1}, ricariche.ToArray)
    End Sub

    <Fact>
    Public Sub HeaderClick_SortsByFieldAndTogglesDirection()
        Dim grid = Griglia(120, 50)
        Dim ricariche As Integer = 0
        AddHandler grid.ReloadGrigliaPaginazione, Sub() ricariche += 1
        Assert.Equal("Cognome|ASC", grid.OrderBy)
        ' Setting the page directly raises no reload, because the final count is 3 and there are
        ' exactly three sorting clicks.
        grid.NumeroPagina = 3

        Dim cognome = grid.DGGridView.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "Cognome").Index
        Dim nome = grid.DGGridView.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "Nome").Index
        ' Row index -1 marks the click as a header click on the given column.
        Dim header = Sub(col As Integer) Chiama(grid.DGGridView, GetType(DataGridView), "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(col, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))

        ' Clicking the field already sorted flips ASC to DESC and also sends the grid back to page
        ' 1. A new field starts at ASC.
        header(cognome)
        Assert.Equal("Cognome|DESC", grid.OrderBy)
        Assert.Equal(1, grid.NumeroPagina)
        header(nome)
        Assert.Equal("Nome|ASC", grid.OrderBy)
        header(nome)
        Assert.Equal("Nome|DESC", grid.OrderBy)
        ' The delete column has no field: no sort, no reload.
        header(0)
        Assert.Equal("Nome|DESC", grid.OrderBy)
        Assert.Equal(3, ricariche)
    End Sub

    <Fact>
    Public Sub DoubleClick_GivesRowIdValue()
        Dim grid = Griglia(3, 3)
        Dim ricevuto As ZalmeLia.ZalmeLiaArgs = Nothing
        AddHandler grid.CellDoubleClick, Sub(s, e) ricevuto = e
        ' Column 4 of row 1 is clicked, and the id still comes from the second row's idCliente,
        ' whichever column was hit.
        Chiama(grid.DGGridView, GetType(DataGridView), "OnCellDoubleClick", New DataGridViewCellEventArgs(4, 1))
        Assert.Equal("2", ricevuto.IdValue)
        Assert.Equal(1, ricevuto.RowIndex)
        Assert.Equal(4, ricevuto.ColumnIndex)
    End Sub

    <Fact>
    Public Sub IdValue_JoinsSeveralFields()
        Dim dt As New DataTable("Table")
        For Each c In {"intTotalHits", "idFatturaAcquisto", "Tipologia", "data", "numero", "protocollo", "DesTipoDoc", "ragioneSociale", "piva", "imponibile", "imposte", "totale", "ImportoDaSaldare"}
            dt.Columns.Add(c)
        Next
        dt.Rows.Add(1, 12, 5, New Date(2024, 1, 2), "7", "P1", "Fattura", "Rossi srl", "01234567890", 10D, 2.2D, 12.2D, 0D)
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Dim grid As New ZalmeLia.ZalmeLia
        ' List type 8 uses idFatturaAcquisto and Tipologia as its key, joined with a pipe, so 12
        ' and 5 become "12|5".
        grid.InitLista(8)
        grid.DataSource = ds
        grid.LoadZalmeLia()
        Dim ricevuto As ZalmeLia.ZalmeLiaArgs = Nothing
        AddHandler grid.CellDoubleClick, Sub(s, e) ricevuto = e
        Chiama(grid.DGGridView, GetType(DataGridView), "OnCellDoubleClick", New DataGridViewCellEventArgs(2, 0))
        Assert.Equal("12|5", ricevuto.IdValue)
    End Sub

End Class
