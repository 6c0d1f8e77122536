' Product search dialog: on load it sets up a paged grid and two filter combo boxes. The search
' button, or Enter, goes back to page one and reloads the grid from a MySQL stored procedure,
' passing the paging, sort and filter values. Double-clicking a row sends the row's id back to the
' calling form and closes the dialog. The caller is kept as ICalledFormSelProdotto, so it must
' implement SelectProdottoFromSearch.
Imports GestionaleSempliceDataModels
Imports ZalmeLia
Imports MySql.Data.MySqlClient
Imports SupportUtility
Imports GestionaleSempliceDataModels.PrivateModels
Imports DevComponents.DotNetBar

Public Class FrmCercaProdotti

    Private btnEsci As Windows.Forms.Button

    'riferimento al form chiamante
    Private _formCalled As ICalledFormSelProdotto

    ''' <summary>
    ''' btnEsci is created only in code and set as CancelButton, so pressing Esc closes the form
    ''' without a visible button.
    ''' </summary>
    Public Sub New(formCalled As System.Windows.Forms.Form)
        ' Chiamata richiesta dalla finestra di progettazione.
        MyBase.New()
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        btnEsci = New System.Windows.Forms.Button()
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci

        _formCalled = formCalled
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'inizializzazione controlli
            Call InitGriglia()
            Call loadCboFiltri()
        Catch Err As Exception
            mostraErrore(Err)
        End Try

    End Sub

#Region "Griglia"
    Private Sub InitGriglia()
        Try
            GsGrid.InitLista(7)
            GsGrid.ProjectName = projectName
        Catch Err As Exception
            mostraErrore(Err)
        End Try
    End Sub

    Public Sub loadCboFiltri()
        Try
            'carica i tipo di filtro
            cbo_Cercatipo.Items.Clear()
            cbo_Cercatipo.DisplayMember = "Value"
            cbo_Cercatipo.ValueMember = "Key"

            ' Key is what goes to the stored procedure and Value is the text shown to the user.
            cbo_Cercatipo.DataSource = LoadTipoFiltro()

            'carica la select dinamica  della griglia
            cbo_CercaPer.Items.Clear()
            cbo_CercaPer.DisplayMember = "Value"
            cbo_CercaPer.ValueMember = "Key"
            Dim campiFiltro As List(Of KeyValuePairString) = New List(Of KeyValuePairString)
            ' The empty first entry is the one selected when the list is bound, so by default no
            ' search field is sent.
            campiFiltro.Add(New KeyValuePairString() With {.Key = "", .Value = ""})
            ' Keys are column expressions with the p alias, sent unchanged as @CercaPer.
            campiFiltro.Add(New KeyValuePairString() With {.Key = " p.nome ", .Value = "Nome"})
            campiFiltro.Add(New KeyValuePairString() With {.Key = " p.riferimento", .Value = "Riferimento"})
            campiFiltro.Add(New KeyValuePairString() With {.Key = " p.descrizione", .Value = "Descrizione"})

            cbo_CercaPer.DataSource = campiFiltro
        Catch Err As Exception
            mostraErrore(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the grid's paging, so changing page or sort re-runs the same query with the
    ''' current filters.
    ''' </summary>
    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        'ricarica griglia cliente
        LoadGriglia()
    End Sub

    Private Function LoadDataset(Optional ByVal Pagesize As Integer = -1) As DataSet
        Try
            Dim ds = New DataSet

            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ListaProdottiPaging", CurrentSession.DbConnection)   ' myConnection
            da.SelectCommand.CommandType = CommandType.StoredProcedure


            da.SelectCommand.Parameters.AddWithValue("@intPage", GsGrid.NumeroPagina)
            da.SelectCommand.Parameters.AddWithValue("@intPageSize", GsGrid.RecordPerPagina)
            ' The grid's sort string uses "|" as a separator, so a value such as "p.nome|DESC" is
            ' sent as "p.nome DESC".
            da.SelectCommand.Parameters.AddWithValue("@OrderBY", GsGrid.OrderBy.Replace("|", " "))

            ' Both combo boxes must have a selected value here, otherwise ToString raises an error
            ' that LoadGriglia shows.
            da.SelectCommand.Parameters.AddWithValue("@CercaPer", cbo_CercaPer.SelectedValue.ToString())
            da.SelectCommand.Parameters.AddWithValue("@CercaTipo", cbo_Cercatipo.SelectedValue.ToString())
            da.SelectCommand.Parameters.AddWithValue("@CercaValore", txtCerca.Text.Trim.Replace("'", "''"))


            da.Fill(ds)

            Return ds
        Catch Err As Exception
            ' Rethrown so the caller's handler shows the error.
            Throw
        End Try
    End Function

    Public Sub LoadGriglia()
        Try
            ' Skips loading until InitGriglia has created the grid's columns.
            If GsGrid.DGGridView.Columns.Count = 0 Then Exit Sub

            Dim ds As DataSet = LoadDataset()
            GsGrid.DataSource = ds
            GsGrid.LoadZalmeLia()
        Catch Err As Exception
            mostraErrore(Err)
        End Try
    End Sub

#End Region

    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            ' RowIndex -1 is the header row, which has no product.
            If e.RowIndex = -1 Then Exit Sub

            ' The id goes through TryParse with 0 as the default, then the dialog closes.
            _formCalled.SelectProdottoFromSearch(TryParse(e.IdValue, 0))
            Me.Close()
        Catch Err As Exception
            mostraErrore(Err)
        End Try
    End Sub

    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Try
            ' A new search always starts from the first page.
            GsGrid.NumeroPagina = 1
            LoadGriglia()

        Catch Err As Exception
            mostraErrore(Err)
        End Try
    End Sub

    Private Sub FrmCercaProdotti_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            btn_cerca_Click(Nothing, Nothing)
        End If

    End Sub
End Class
