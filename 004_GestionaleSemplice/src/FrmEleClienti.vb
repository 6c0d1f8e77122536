' Shows a paged, searchable list of clients and starts client-related work from it. LoadDataset
' fills a DataSet from the MySQL stored procedure Sel_ListaClientiPaging, using the grid's paging
' and sort state and the chosen search field and text, and LoadGriglia binds that result to
' GsGrid. A cell click stores the row's client id in IdSelCliente, and in columns 2 or 3 it pops
' up a menu to create a document or open the document and order lists for that client.
' Double-click and the grid's new command open FrmClienti, and delete removes the client through
' the Entity Framework context. At load the search combo must be filled before the first grid
' load, because LoadDataset reads its selected value.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Imports ZalmeLia
Imports SupportUtility

Public Class FrmEleClienti
    Implements IFormElenco

#Region "Private Fields"
    Dim MenuNuovo As New ContextMenu()
    Dim MenuVisualizza As New ContextMenu()
    ''' <summary>
    ''' Set by each row click from cell 1 of that row and read by both menu handlers, so a menu
    ''' always acts on the most recently clicked client; it is 0 until a row is clicked.
    ''' </summary>
    Dim IdSelCliente As Integer
#End Region

#Region "Private Methods (Griglia)"


    Private Sub InitGriglia()
        Try
            GsGrid.CmdNuovoVisibile = True
            GsGrid.CmdEsportaVisibile = True
            GsGrid.InitLista(9)
            GsGrid.ProjectName = Utility.projectName

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Public Sub LoadGriglia() Implements IFormElenco.LoadGriglia
        Try
            ' -1 makes LoadDataset use the grid's own RecordPerPagina as the page size.
            GsGrid.DataSource = LoadDataset(-1)
            GsGrid.LoadZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pagesize -1 is replaced by the grid's RecordPerPagina; any other value, such as the 0 used
    ''' by export, is sent to the procedure unchanged.
    ''' </summary>
    Private Function LoadDataset(Optional ByVal Pagesize As Integer = -1) As DataSet
        Dim ds As New DataSet()
        Dim da As New MySqlDataAdapter("Sel_ListaClientiPaging", CurrentSession.DbConnection)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        da.SelectCommand.Parameters.AddWithValue("@intPage", GsGrid.NumeroPagina)
        da.SelectCommand.Parameters.AddWithValue("@intPageSize", IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize))
        ' Any "|" in the grid's sort string becomes a space, so "Cognome|DESC" is sent as "Cognome
        ' DESC".
        da.SelectCommand.Parameters.AddWithValue("@OrderBY", GsGrid.OrderBy.Replace("|", " "))
        ' This is Item1 of the chosen filter tuple, e.g. " Cognome " with its padding spaces, or
        ' "" for the blank first entry; it relies on LoadCboFiltri having set a selection.
        da.SelectCommand.Parameters.AddWithValue("@CercaPer", cbo_CercaPer.SelectedValue.ToString())
        da.SelectCommand.Parameters.AddWithValue("@CercaValore", txtCerca.Text.Trim().Replace("'", "''"))
        da.SelectCommand.Parameters.AddWithValue("@idTipoAzione", 0)
        da.Fill(ds)
        Return ds
    End Function

#End Region

#Region "MenusGriglia"
    ''' <summary>
    ''' Enter runs the same search as the search button.
    ''' </summary>
    Private Sub Frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds both context menus once at load: creation items appear only when the matching Utility
    ''' count check is true. Each creation Tag holds "|"-separated values, of which MenuNuovoClick
    ''' reads only the first two, e.g. "1|4|7" gives tipologia 1 and subtype 4.
    ''' </summary>
    Private Sub InitMenus()
        Dim m As MenuItem

        If Utility.CountFatture() Then
            m = New MenuItem("Fattura Differita", AddressOf Me.MenuNuovoClick)
            m.Tag = "1|3|6"
            MenuNuovo.MenuItems.Add(m)
        End If

        If Utility.CountFatture() Then
            m = New MenuItem("Fattura", AddressOf Me.MenuNuovoClick)
            m.Tag = "1|1|7"
            MenuNuovo.MenuItems.Add(m)
            'Fatture d'acconto
            m = New MenuItem("Fattura d'Acconto", AddressOf Me.MenuNuovoClick)
            m.Tag = "1|4|7"
            MenuNuovo.MenuItems.Add(m)
            m = New MenuItem("Fattura Accompagnatoria", AddressOf Me.MenuNuovoClick)
            m.Tag = "1|2|7"
            MenuNuovo.MenuItems.Add(m)
        End If

        If Utility.CountDDT() Then
            m = New MenuItem("Documento di trasporto", AddressOf Me.MenuNuovoClick)
            m.Tag = "6|0|7"
            MenuNuovo.MenuItems.Add(m)
        End If

        If Utility.CountRicevuteFiscali() Then
            m = New MenuItem("Ricevuta Fiscale", AddressOf Me.MenuNuovoClick)
            m.Tag = "10|0|7"
            MenuNuovo.MenuItems.Add(m)
        End If

        If Utility.CountOrdini() Then
            m = New MenuItem("Ordine", AddressOf Me.MenuNuovoClick)
            m.Tag = "7|0|0"
            MenuNuovo.MenuItems.Add(m)
        End If


        'apri lista
        m = New MenuItem("Documenti Attivi", AddressOf Me.MenuVisualizzaClick)
        m.Tag = "1"
        MenuVisualizza.MenuItems.Add(m)

        m = New MenuItem("Ordini", AddressOf Me.MenuVisualizzaClick)
        m.Tag = "2"
        MenuVisualizza.MenuItems.Add(m)

    End Sub

    Private Sub MenuNuovoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The sender is the clicked MenuItem, read late-bound, and its Tag is split on "|"
            ' into the values set in InitMenus.
            Dim args() As String = sender.Tag.ToString.Split(CChar("|"))

            Dim fatturaFrm As New Fattura()
            With fatturaFrm
                .idOrdine = 0
                ' The client comes from the last row click, not from the menu item.
                .idSelCliente = Utility.TryParse(IdSelCliente, 0)
                .tipologia = Utility.TryParse(args(0), 0)
                .IdSottoTipoFattura = Utility.TryParseByte(args(1), 0)
            End With
            fatturaFrm.ShowDialog()


        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub MenuVisualizzaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Both branches open a 1200x500 centered dialog pre-filtered on the selected client; a
            ' tag other than "1" or "2" opens nothing.
            Select Case sender.Tag.ToString
                Case "1"
                    Dim frmDocumentiAttivi As New FrmEleDocAttivi()
                    frmDocumentiAttivi.AutoSize = False
                    frmDocumentiAttivi.ControlBox = True
                    frmDocumentiAttivi.StartPosition = FormStartPosition.CenterScreen
                    frmDocumentiAttivi.WindowState = FormWindowState.Normal
                    frmDocumentiAttivi.Size = New Size(1200, 500)
                    frmDocumentiAttivi.FormCalled = Me
                    frmDocumentiAttivi.PreSelByIdCliente = Utility.TryParse(IdSelCliente, 0)
                    frmDocumentiAttivi.ShowDialog()
                Case "2"
                    Dim frmOrdiniAttivi As New FrmEleOrdini
                    frmOrdiniAttivi.AutoSize = False
                    frmOrdiniAttivi.ControlBox = True
                    frmOrdiniAttivi.StartPosition = FormStartPosition.CenterScreen
                    frmOrdiniAttivi.WindowState = FormWindowState.Normal
                    frmOrdiniAttivi.Size = New Size(1200, 500)
                    frmOrdiniAttivi.FormCalled = Me
                    frmOrdiniAttivi.PreSelByIdCliente = Utility.TryParse(IdSelCliente, 0)
                    frmOrdiniAttivi.ShowDialog()

            End Select

        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' LoadCboFiltri runs first because LoadGriglia reads cbo_CercaPer.SelectedValue, and
    ''' InitGriglia sets the page size and project name before data is loaded.
    ''' </summary>
    Private Sub FrmClienti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            LoadCboFiltri()
            InitGriglia()
            LoadGriglia()
            InitMenus()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgLista_CmdEliminaClick(ByVal sender As Object, ByVal e As ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            ' An id that fails to parse becomes 0.
            Dim fc As Integer = Utility.TryParse(e.IdValue, 0)
            Using dbContext As New GSDataModel()
                ' If no client has this id, FirstOrDefault returns Nothing and the Entry call
                ' fails, which ends in the general error handler.
                Dim cliente As Cliente = dbContext.Cliente.FirstOrDefault(Function(c) c.idCliente = fc)
                dbContext.Entry(cliente).State = System.Data.Entity.EntityState.Deleted
                dbContext.SaveChanges()
            End Using
            ' The row leaves the grid only after SaveChanges succeeds, so the grid matches the
            ' database without a reload.
            GsGrid.RemoveAt(e.RowIndex)
        Catch dbEx As Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare il cliente perchè collegato ad una o più ordini!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgLista_CellClick(sender As Object, e As ZalmeLiaArgs) Handles GsGrid.CellClick
        ' Row index -1 is the header row and is ignored.
        If e.RowIndex <> -1 Then
            Try

                ' Cell 1 holds the client id. Columns 2 and 3 act as buttons: column 2 opens the
                ' creation menu and column 3 opens the list menu.
                IdSelCliente = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(1).Value, 0)

                Select Case e.ColumnIndex
                    Case 2
                        ApriNuovoDocumento()
                    Case 3
                        ApriListaDocumento()
                End Select

            Catch ex As Exception
                Utility.mostraErrore(ex)
            End Try
        End If

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Raised by the grid's pager, so the reload uses the page number the grid now holds.
    ''' </summary>
    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        LoadGriglia()
    End Sub

    Private Sub CmdEsporta_Click(sender As Object, e As System.EventArgs) Handles GsGrid.CmdEsportaClick
        Try
            ' Export reloads with page size 0 and then exports; GsGrid keeps that dataset as its
            ' DataSource afterwards.
            GsGrid.DataSource = LoadDataset(0)
            GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

#Region "Metodi di interfaccia"


    Public Sub LoadCboFiltri() Implements IFormElenco.LoadCboFiltri
        Dim filtriCerca As New List(Of Tuple(Of String, String))
        filtriCerca.Add(New Tuple(Of String, String)("", ""))
        filtriCerca.Add(New Tuple(Of String, String)(" Cognome ", "Cognome"))
        filtriCerca.Add(New Tuple(Of String, String)(" Nome ", "Nome"))
        filtriCerca.Add(New Tuple(Of String, String)(" ragioneSociale ", "Ragione Sociale"))
        filtriCerca.Add(New Tuple(Of String, String)(" idCliente ", "Codice Cliente"))
        With Me.cbo_CercaPer
            .Items.Clear()
            .DisplayMember = "Item2"
            .ValueMember = "Item1"
            .DataSource = filtriCerca
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub ApriNuovoDocumento()
        ' The menu is shown 70 pixels above the current mouse position, relative to this form.
        Dim myPoint As New System.Drawing.Point(Control.MousePosition.X, Control.MousePosition.Y - 70)
        MenuNuovo.Show(Me, myPoint)
    End Sub

    Private Sub ApriListaDocumento()
        Dim myPoint As New System.Drawing.Point(Control.MousePosition.X, Control.MousePosition.Y - 70)
        MenuVisualizza.Show(Me, myPoint)
    End Sub


    Private Sub BtnNuovoOrdine_Click_1(sender As System.Object, e As System.EventArgs)


        Try

        Finally
            ' by default: END change cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Btn_ApriOrdini_Click(sender As System.Object, e As System.EventArgs)

        Try

        Finally
            ' by default: END change cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Metodi di interfaccia Nuova"

    ''' <summary>
    ''' The page is reset to 1 so that a new filter never asks for a page beyond its results.
    ''' </summary>
    Private Sub FunctionCerca(sender As System.Object, e As System.EventArgs) Implements IFormElenco.FunctionCerca
        Try
            GsGrid.NumeroPagina = 1
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub CmdNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            ' change cursor
            Me.Cursor = Cursors.WaitCursor
            ' Opens the client form with IdSelCliente 0, whereas double-click passes the clicked
            ' row's id.
            Dim frm As New FrmClienti() With {.FormCalled = Me, .IdSelCliente = 0}
            frm.ShowDialog()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            ' by default: END change cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgLista_CellDoubleClick(ByVal sender As Object, ByVal e As ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            ' change cursor
            Me.Cursor = Cursors.WaitCursor
            ' The id comes from the grid's event args, not from IdSelCliente, so a double-click
            ' works even without a prior single click.
            Dim frm As New FrmClienti() With {.FormCalled = Me, .IdSelCliente = Utility.TryParse(e.IdValue, 0)}
            frm.ShowDialog()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            ' by default: END change cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Both this button and the Enter key route through FunctionCerca, so the page reset applies to
    ''' each search.
    ''' </summary>
    Private Sub btn_cerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cerca.Click
        Try

            FunctionCerca(sender, e)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

#End Region

End Class
