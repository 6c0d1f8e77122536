Imports Newtonsoft.Json

''' <summary>
''' Paged grid. InitLista builds the columns of a list described in Liste.json; the caller fills
''' DataSource with one page (each row carrying intTotalHits, the count of all matching records)
''' and calls LoadZalmeLia. Paging and header clicks change NumeroPagina or OrderBy and raise
''' ReloadGrigliaPaginazione, so the caller loads the page again.
''' </summary>
Public Class ZalmeLia

    ''' <summary>
    ''' CellClick is raised for every click outside Loading, including header clicks (RowIndex -1).
    ''' It comes before the delete and copy handling below. CmdEliminaClick comes only after the
    ''' user answers Yes to the confirmation.
    ''' </summary>
    Public Event CellClick(sender As Object, e As ZalmeLiaArgs)
    Public Event CellDoubleClick(sender As Object, e As ZalmeLiaArgs)
    Public Event CmdEliminaClick(sender As Object, e As ZalmeLiaArgs)
    Public Event CmdCopiaClick(sender As Object, e As ZalmeLiaArgs)
    Public Event CmdNuovoClick(sender As Object, e As EventArgs)
    Public Event CmdEsportaClick(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Carries no data. By the time it is raised, NumeroPagina and the sort are already updated, so
    ''' the handler reads them, queries that page and calls LoadZalmeLia again.
    ''' </summary>
    Public Event ReloadGrigliaPaginazione()

    ''' <summary>
    ''' Holds the current sort and the built columns. InitLista replaces it with a new instance
    ''' rather than clearing it, so neither the old sort nor the old columns carry over to another
    ''' list.
    ''' </summary>
    Private _Settings As New ZalmeLiaSettings
    ' One item per grid column, at the same index.
    Private _Items As New List(Of DTOConfiguraZalmeLiaItem)
    Private _PaginazioneVisibile As Boolean = True
    ''' <summary>
    ''' The getters return these fields, not the buttons' Visible. Until a setter runs they report
    ''' False, whatever the designer shows.
    ''' </summary>
    Private _CmdNuovoVisibile, _CmdEsportaVisibile, _CmdStopVisibile, _CmdAzioneVisibile, _CmdEliminaSelezionatiVisibile As Boolean

    Public Property NumeroPagina As Integer = 1
    ''' <summary>
    ''' Used only to compute TotalePagine. LoadZalmeLia adds every row of the table it is given, so
    ''' the caller must query exactly one page of this size.
    ''' </summary>
    Public Property RecordPerPagina As Integer = 50
    Public Property RecordTotali As Long
    Public Property TotalePagine As Integer
    Public Property DataSource As DataSet
    Public Property ProjectName As String
    ''' <summary>
    ''' True while LoadZalmeLia fills the rows; clicks are ignored meanwhile.
    ''' </summary>
    Public Property Loading As Boolean
    Public Property IndexCheckBox As Integer

    ''' <summary>
    ''' This is the inner grid itself. Columns added or removed through it break the index pairing
    ''' between DGGrid.Columns and _Items that loading, ids and export rely on.
    ''' </summary>
    Public ReadOnly Property DGGridView As DataGridView
        Get
            Return DGGrid
        End Get
    End Property

    Public Property PaginazioneVisibile As Boolean
        Get
            Return _PaginazioneVisibile
        End Get
        Set(value As Boolean)
            _PaginazioneVisibile = value
            PnlPaginazione.Visible = value
        End Set
    End Property

    Public Property SetMaxProgressBar As Integer
        Get
            Return PrgBar.Maximum
        End Get
        Set(value As Integer)
            ' Set the maximum before the value: the standard ProgressBar throws
            ' ArgumentOutOfRangeException for a Value outside Minimum..Maximum.
            PrgBar.Maximum = value
        End Set
    End Property

    Public Property ValueProgressBar As Integer
        Get
            Return PrgBar.Value
        End Get
        Set(value As Integer)
            PrgBar.Value = value
        End Set
    End Property

    Public Property CmdNuovoVisibile As Boolean
        Get
            Return _CmdNuovoVisibile
        End Get
        Set(value As Boolean)
            _CmdNuovoVisibile = value
            CmdNuovo.Visible = value
        End Set
    End Property

    Public Property CmdEsportaVisibile As Boolean
        Get
            Return _CmdEsportaVisibile
        End Get
        Set(value As Boolean)
            _CmdEsportaVisibile = value
            CmdEsporta.Visible = value
        End Set
    End Property

    Public Property CmdStopVisibile As Boolean
        Get
            Return _CmdStopVisibile
        End Get
        Set(value As Boolean)
            _CmdStopVisibile = value
            CmdStop.Visible = value
        End Set
    End Property

    Public Property CmdAzioneVisibile As Boolean
        Get
            Return _CmdAzioneVisibile
        End Get
        Set(value As Boolean)
            _CmdAzioneVisibile = value
            CmdAzione.Visible = value
        End Set
    End Property

    Public Property CmdEliminaSelezionatiVisibile As Boolean
        Get
            Return _CmdEliminaSelezionatiVisibile
        End Get
        Set(value As Boolean)
            _CmdEliminaSelezionatiVisibile = value
            CmdEliminaSelezionati.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Text of the custom command button (CmdAzione).
    ''' </summary>
    Public Property CmdCustomText As String
        Get
            Return CmdAzione.Text
        End Get
        Set(value As String)
            CmdAzione.Text = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ' Before any load TotalePagine and RecordTotali are 0, so the labels start as "Pagina 1 di
        ' 0" and "Record: 0".
        AggiornaPaginazione()
    End Sub

    ''' <summary>
    ''' Builds the columns of list IdLista and takes its default sort. An id missing from
    ''' Liste.json throws KeyNotFoundException.
    ''' </summary>
    Public Sub InitLista(IdLista As Integer)
        Dim liste As Dictionary(Of Integer, DTOConfiguraZalmeLia)
        ' The list definitions are read and parsed from the embedded resource on every call. A
        ' wrong resource name gives a Nothing stream, and the StreamReader constructor throws.
        Using sr As New IO.StreamReader(GetType(ZalmeLia).Assembly.GetManifestResourceStream("ZalmeLia.Liste.json"))
            liste = JsonConvert.DeserializeObject(Of Dictionary(Of Integer, DTOConfiguraZalmeLia))(sr.ReadToEnd)
        End Using
        ' _Items keeps the deserialized item list itself, and its order fixes the column order.
        _Items = liste(IdLista).Items
        _Settings = New ZalmeLiaSettings With {.OrderBy = liste(IdLista).OrderBy}
        For Each item In _Items
            ' Columns are created in _Items order, so grid column i describes _Items(i).
            _Settings.ListOfColumns.Add(CreaColonna(item))
        Next
        ' Old rows and columns go before the new set is added, so a second InitLista on the same
        ' control starts from an empty grid.
        DGGrid.Rows.Clear()
        DGGrid.Columns.Clear()
        DGGrid.Columns.AddRange(_Settings.ListOfColumns.ToArray)
    End Sub

    Private Function CreaColonna(item As DTOConfiguraZalmeLiaItem) As DataGridViewColumn
        Dim col As DataGridViewColumn
        ' TypeColumn is a number in the JSON and is compared as the enum. Any value not listed
        ' below becomes a text column.
        Select Case CType(item.TypeColumn, EnumTypeZalmeLiaColumn)
            Case EnumTypeZalmeLiaColumn.CheckBox
                col = New ZalmeLiaCheckBoxColumn With {.Enablemoveindex = item.EnableMoveIndex}
            Case EnumTypeZalmeLiaColumn.ViewImage
                col = New ZalmeLiaViewImageColumn(CType(item.Image, EnumImageZalmeLiaViewImageColumn)) With {.Enablemoveindex = item.EnableMoveIndex}
            Case EnumTypeZalmeLiaColumn.ColumnElimina
                ' A ColumnElimina uses the Elimina image whatever its Image says, which routes its
                ' clicks through the delete confirmation in DGGrid_CellClick.
                col = New ZalmeLiaViewImageColumn(EnumImageZalmeLiaViewImageColumn.Elimina) With {.Enablemoveindex = item.EnableMoveIndex}
            Case EnumTypeZalmeLiaColumn.Link, EnumTypeZalmeLiaColumn.LinkCliente, EnumTypeZalmeLiaColumn.LinkColumnDocumentiCollegati
                col = New ZalmeLiaLinkColumn With {.Enablemoveindex = item.EnableMoveIndex}
            Case EnumTypeZalmeLiaColumn.IdValueColumn
                ' This column holds the row id that CreaArgs reads. Enablemoveindex is not set on
                ' it.
                col = New ZalmeLiaIdValueColumn
            Case Else
                col = New ZalmeLiaTextBoxColumn With {.Enablemoveindex = item.EnableMoveIndex}
                ' Only Numerico and Valuta are right-aligned. Date, DateTime, ColumnID and unknown
                ' types stay text columns with default alignment.
                If item.TypeColumn = EnumTypeZalmeLiaColumn.Numerico OrElse item.TypeColumn = EnumTypeZalmeLiaColumn.Valuta Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Select
        col.HeaderText = item.HeaderText
        col.DataPropertyName = item.FieldName
        col.Visible = item.Visible
        ' A WidthField of 0 or less keeps the grid's default width.
        If item.WidthField > 0 Then col.Width = item.WidthField
        ' Only plain data columns sort, by their field.
        If (TypeOf col Is ZalmeLiaTextBoxColumn OrElse TypeOf col Is ZalmeLiaCheckBoxColumn) AndAlso Not String.IsNullOrEmpty(item.FieldName) Then
            ' With Programmatic mode the grid never reorders rows itself;
            ' DGGrid_ColumnHeaderMouseClick turns the click into a new OrderBy and a reload.
            ' EsportaZalmeLia also treats any column that is not NotSortable as an exportable data
            ' column.
            col.SortMode = DataGridViewColumnSortMode.Programmatic
        Else
            ' Links, images, id columns and field-less columns end up here, so they are neither
            ' sortable nor exported.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        End If
        Return col
    End Function

    ''' <summary>
    ''' Shows the rows of DataSource's first table and sets RecordTotali and TotalePagine from
    ''' intTotalHits. With 120 records and 50 per page there are 3 pages.
    ''' </summary>
    Public Sub LoadZalmeLia()
        ' Loading is set for the whole fill so clicks meanwhile are ignored. Finally clears it
        ' even if a value conversion throws.
        Loading = True
        Try
            DGGrid.Rows.Clear()
            ' Reset first, so an empty or missing DataSource leaves 0 records and an empty grid.
            RecordTotali = 0
            If GsControlUtility.DatasetIsFull(DataSource) Then
                Dim dt As DataTable = DataSource.Tables(0)
                ' intTotalHits is read from the first row only. Without that column the page's row
                ' count is used: 50 rows with intTotalHits 120 give 120, and 50 rows without it
                ' give 50.
                RecordTotali = If(dt.Columns.Contains("intTotalHits"), CLng(dt.Rows(0).Item("intTotalHits")), dt.Rows.Count)
                For Each row As DataRow In dt.Rows
                    ' The indexed Select pairs _Items(i) with DGGrid.Columns(i) to build one value
                    ' per column. Rows are added as plain values; the grid is not bound to the
                    ' table.
                    DGGrid.Rows.Add(_Items.Select(Function(item, i) ValoreCella(item, DGGrid.Columns(i), row)).ToArray)
                Next
            End If
            ' Ceiling division in Long: 100 records at 50 per page give (100+49)\50 = 2 pages, and
            ' 101 give 3. With RecordPerPagina 0 or less everything is one page, or zero pages
            ' when there are no records.
            TotalePagine = If(RecordPerPagina > 0, CInt((RecordTotali + RecordPerPagina - 1) \ RecordPerPagina), If(RecordTotali > 0, 1, 0))
            AggiornaPaginazione()
        Finally
            Loading = False
        End Try
    End Sub

    Private Function ValoreCella(item As DTOConfiguraZalmeLiaItem, col As DataGridViewColumn, row As DataRow) As Object
        ' Any column deriving from DataGridViewImageColumn shows the column's own image in every
        ' row, and the row's data is not read.
        If TypeOf col Is DataGridViewImageColumn Then Return CType(col, DataGridViewImageColumn).Image
        ' A column without a field shows its Tag text, as the links of the customer list do.
        If String.IsNullOrEmpty(item.FieldName) Then Return item.Tag
        ' A field like "idFatturaAcquisto|Tipologia" joins the values: "12|4".
        If item.FieldName.Contains("|") Then Return String.Join("|", item.FieldName.Split("|"c).Select(Function(f) GsControlUtility.TryParse(row(f), "")))
        ' The DataRow indexer throws ArgumentException when the table has no column with this
        ' name.
        Dim v As Object = row(item.FieldName)
        Select Case CType(item.TypeColumn, EnumTypeZalmeLiaColumn)
            Case EnumTypeZalmeLiaColumn.CheckBox
                ' DBNull reads as unchecked.
                Return Not IsDBNull(v) AndAlso CBool(v)
            Case EnumTypeZalmeLiaColumn.Valuta
                ' The value is parsed with 0 as the fallback. The cell gets the formatted text
                ' from EuroOut, not a number.
                Return GsControlUtility.EuroOut(GsControlUtility.tryparseDecimal(v, 0))
            Case EnumTypeZalmeLiaColumn.Date
                Return GsControlUtility.DateOutput(v)
            Case EnumTypeZalmeLiaColumn.DateTime
                Return GsControlUtility.DateLongOutput(v)
        End Select
        ' Other types, Numerico and ColumnID included, go in unchanged, DBNull too.
        Return v
    End Function

    Private Sub AggiornaPaginazione()
        LblPagina.Text = String.Format("Pagina {0} di {1}", NumeroPagina, TotalePagine)
        LblRecord.Text = "Record: " & RecordTotali
    End Sub

    ''' <summary>
    ''' The sort as field and direction joined by "|", e.g. "Cognome|DESC"; "" when the list has
    ''' none.
    ''' </summary>
    Public Function OrderBy() As String
        ' DGGrid_ColumnHeaderMouseClick compares against this string, so the default sort must use
        ' the same "field|ASC" spelling for the first click on that column to switch to
        ' descending.
        Return If(_Settings.OrderBy, "")
    End Function

    Public Sub RemoveAt(RowIndex As Integer)
        ' Removes the grid row only; DataSource, RecordTotali and the page labels stay as they
        ' were.
        DGGrid.Rows.RemoveAt(RowIndex)
    End Sub

    ''' <summary>
    ''' Writes DataSource's first table to an XLSX file the user picks, one sheet column per
    ''' visible data column.
    ''' </summary>
    Public Sub EsportaZalmeLia()
        If Not GsControlUtility.DatasetIsFull(DataSource) Then
            MessageBox.Show(GsControlUtility.ExportSenzaDati, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim ListaField As New List(Of DTOStampaItem)
        For i As Integer = 0 To _Items.Count - 1
            ' Grid column i and _Items(i) describe the same column. Requiring visible and not
            ' NotSortable leaves only text and checkbox columns that have a field.
            If DGGrid.Columns(i).Visible AndAlso DGGrid.Columns(i).SortMode <> DataGridViewColumnSortMode.NotSortable Then
                ' Each exported column starts with general format, left alignment, and its width
                ' from WidthStampa rather than from the grid.
                Dim stampa As New DTOStampaItem With {.Field = _Items(i).FieldName, .Header = _Items(i).HeaderText, .Width = _Items(i).WidthStampa, .Format = "General", .HAlign = ExcelHorizontalAlignment.Left}
                Select Case CType(_Items(i).TypeColumn, EnumTypeZalmeLiaColumn)
                    Case EnumTypeZalmeLiaColumn.Valuta
                        stampa.Format = "#,##0.00"
                        stampa.HAlign = ExcelHorizontalAlignment.Right
                    Case EnumTypeZalmeLiaColumn.Numerico
                        stampa.HAlign = ExcelHorizontalAlignment.Right
                    Case EnumTypeZalmeLiaColumn.Date
                        stampa.Format = "dd/mm/yyyy"
                    Case EnumTypeZalmeLiaColumn.DateTime
                        ' These are Excel format codes: after hh, mm means minutes.
                        stampa.Format = "dd/mm/yyyy hh:mm:ss"
                End Select
                ListaField.Add(stampa)
            End If
        Next
        ' Values come from DataSource's first table by field name, not from the grid's formatted
        ' cell texts. An empty returned path skips the question about opening the file.
        Dim path As String = StampaXlsx.Stampa(ListaField, DataSource.Tables(0))
        If path <> "" AndAlso MessageBox.Show(GsControlUtility.ExportCompletato, ProjectName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Process.Start(path)
        End If
    End Sub

    Private Function CreaArgs(RowIndex As Integer, ColumnIndex As Integer) As ZalmeLiaArgs
        ' IdValue stays "" for header clicks or when the list has no id column.
        Dim args As New ZalmeLiaArgs With {.RowIndex = RowIndex, .ColumnIndex = ColumnIndex, .IdValue = ""}
        ' The id comes from the first IdValueColumn, or else the first ColumnID.
        Dim idCol As Integer = _Items.FindIndex(Function(i) i.TypeColumn = EnumTypeZalmeLiaColumn.IdValueColumn)
        If idCol = -1 Then idCol = _Items.FindIndex(Function(i) i.TypeColumn = EnumTypeZalmeLiaColumn.ColumnID)
        ' The id is read from the grid cell, which holds the value ValoreCella put there from the
        ' row.
        If RowIndex >= 0 AndAlso idCol >= 0 Then args.IdValue = GsControlUtility.TryParse(DGGrid.Rows(RowIndex).Cells(idCol).Value, "")
        Return args
    End Function

    Private Sub DGGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGGrid.CellClick
        ' Clicks during LoadZalmeLia raise nothing.
        If Loading Then Return
        Dim args As ZalmeLiaArgs = CreaArgs(e.RowIndex, e.ColumnIndex)
        RaiseEvent CellClick(Me, args)
        ' Header-row clicks, row-header clicks (ColumnIndex -1) and columns that are not
        ' ZalmeLiaViewImageColumn stop after CellClick.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf DGGrid.Columns(e.ColumnIndex) Is ZalmeLiaViewImageColumn Then Return
        Select Case CType(DGGrid.Columns(e.ColumnIndex), ZalmeLiaViewImageColumn).ImageIndex
            Case EnumImageZalmeLiaViewImageColumn.Elimina
                ' Answering No raises nothing further; the caller has still received CellClick
                ' above.
                If MessageBox.Show("Eliminare la voce selezionata?", ProjectName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then RaiseEvent CmdEliminaClick(Me, args)
            Case EnumImageZalmeLiaViewImageColumn.Copia
                RaiseEvent CmdCopiaClick(Me, args)
        End Select
    End Sub

    Private Sub DGGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGGrid.CellDoubleClick
        ' Header double-clicks are dropped. A row-header double-click still raises, with
        ' ColumnIndex -1.
        If Loading OrElse e.RowIndex < 0 Then Return
        RaiseEvent CellDoubleClick(Me, CreaArgs(e.RowIndex, e.ColumnIndex))
    End Sub

    ''' <summary>
    ''' A click on a sortable header sorts by its field, ascending, or descending when it was
    ''' already ascending, and reloads from page 1.
    ''' </summary>
    Private Sub DGGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGGrid.ColumnHeaderMouseClick
        Dim col As DataGridViewColumn = DGGrid.Columns(e.ColumnIndex)
        If Loading OrElse col.SortMode = DataGridViewColumnSortMode.NotSortable Then Return
        ' The sort goes descending only when the current sort is exactly this field ascending.
        ' With "Cognome|ASC", a click on Cognome gives "Cognome|DESC" and the next click gives
        ' "Cognome|ASC" again. A click on any other sortable column starts at ASC. The comparison
        ' is case-sensitive.
        Dim ascendente As Boolean = OrderBy() <> col.DataPropertyName & "|ASC"
        _Settings.OrderBy = col.DataPropertyName & If(ascendente, "|ASC", "|DESC")
        For Each c As DataGridViewColumn In DGGrid.Columns
            ' With Programmatic sorting the grid draws no glyph by itself, so the old arrows are
            ' cleared and the clicked one is set by hand.
            If c.SortMode <> DataGridViewColumnSortMode.NotSortable Then c.HeaderCell.SortGlyphDirection = SortOrder.None
        Next
        col.HeaderCell.SortGlyphDirection = If(ascendente, SortOrder.Ascending, SortOrder.Descending)
        ' A new order changes what every page holds, so paging restarts.
        NumeroPagina = 1
        RaiseEvent ReloadGrigliaPaginazione()
    End Sub

    Private Sub CmdPagina_Click(sender As Object, e As EventArgs) Handles CmdPrima.Click, CmdPrecedente.Click, CmdSuccessiva.Click, CmdUltima.Click
        If Loading Then Return
        Dim pagina As Integer = NumeroPagina
        If sender Is CmdPrima Then pagina = 1
        If sender Is CmdPrecedente Then pagina -= 1
        If sender Is CmdSuccessiva Then pagina += 1
        ' On page 3 of 3, Successiva gives 4 and nothing happens. Ultima on the last page equals
        ' NumeroPagina and nothing happens. With TotalePagine 0 every button stops at the check
        ' below.
        If sender Is CmdUltima Then pagina = TotalePagine
        ' No reload past either end, nor for the page already shown.
        If pagina < 1 OrElse pagina > TotalePagine OrElse pagina = NumeroPagina Then Return
        NumeroPagina = pagina
        RaiseEvent ReloadGrigliaPaginazione()
    End Sub

    Private Sub CmdNuovo_Click(sender As Object, e As EventArgs) Handles CmdNuovo.Click
        ' Unlike the paging buttons, this handler and CmdEsporta_Click do not check Loading.
        ' Exporting is left to the caller's handler.
        RaiseEvent CmdNuovoClick(Me, e)
    End Sub

    Private Sub CmdEsporta_Click(sender As Object, e As EventArgs) Handles CmdEsporta.Click
        RaiseEvent CmdEsportaClick(Me, e)
    End Sub

End Class
