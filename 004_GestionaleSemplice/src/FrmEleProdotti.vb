' Shows products in a paged grid, filtered by a search column, a match type and a text value
' chosen on the form. The search button, the Enter key and the grid's paging event all lead to
' LoadGriglia, which builds a filter object from the grid's page state and the combo selections
' and gets a DataSet from the business layer. New, copy and double-click open the product detail
' form modally, with id zero for a new record. Delete removes the product through the repository
' and then drops the grid row, while export reloads the data before exporting it.
Imports MySql.Data.MySqlClient
Imports ZalmeLia
Imports GestionaleSempliceDataModels
Imports System.Data.Entity.Infrastructure
Imports GestionaleSempliceDataModels.PrivateModels

Public Class FrmEleProdotti
    Private Sub FrmEleProdotti_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any exception that escapes the two setup calls is swallowed here, so the form still
        ' opens.
        Try
            InitGriglia()
            loadCboFiltri()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitGriglia()
        Try
            GsGrid.CmdNuovoVisibile = True
            GsGrid.CmdEsportaVisibile = True
            GsGrid.InitLista(3)
            GsGrid.ProjectName = Utility.projectName
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Sub loadCboFiltri()
        Try
            cbo_Cercatipo.Items.Clear()
            cbo_Cercatipo.DisplayMember = "Value"
            cbo_Cercatipo.ValueMember = "Key"
            cbo_Cercatipo.DataSource = LoadTipoFiltro()

            cbo_CercaPer.Items.Clear()
            cbo_CercaPer.DisplayMember = "Value"
            cbo_CercaPer.ValueMember = "Key"

            ' Each key is a column expression that LoadDataset passes unchanged as CercaPer, and
            ' each value is the label the combo displays.
            Dim lista As New List(Of KeyValuePairString)
            lista.Add(New KeyValuePairString() With {.Key = "", .Value = ""})
            lista.Add(New KeyValuePairString() With {.Key = " p.nome ", .Value = "Nome"})
            lista.Add(New KeyValuePairString() With {.Key = " p.riferimento", .Value = "Riferimento"})
            lista.Add(New KeyValuePairString() With {.Key = " p.descrizione", .Value = "Descrizione"})
            lista.Add(New KeyValuePairString() With {.Key = " p.ean", .Value = "Codice a Barre"})
            lista.Add(New KeyValuePairString() With {.Key = " pr.nome", .Value = "Produttore"})
            cbo_CercaPer.DataSource = lista
        Catch ex As Exception
            mostraErrore(ex)

        End Try
    End Sub

    Private Sub Frm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter triggers the same search as the button, including the reset to page one.
        If e.KeyCode = Keys.Return Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        Try
            Dim bllProd As New GSBLL.Prodotti.BLLProdotti
            Dim complFiltri As New JalleNor.Prodotti.DTOListaProdottiFiltri
            With complFiltri
                .NPagina = Me.GsGrid.NumeroPagina
                ' The default of -1 means the grid's own RecordPerPagina is used; any other value
                ' is passed through as given, such as the 0 sent by export.
                .SizePagina = IIf(Pagesize = -1, Me.GsGrid.RecordPerPagina, Pagesize)
                ' The grid stores the sort with a pipe, so "nome|DESC" becomes "nome DESC".
                .OrderBY = Me.GsGrid.OrderBy.Replace("|", " ")
                ' SelectedValue.ToString throws if a combo has no selection, and the Catch
                ' rethrows it to the caller, which shows it.
                .CercaPer = Me.cbo_CercaPer.SelectedValue.ToString
                .CercaTipo = Me.cbo_Cercatipo.SelectedValue.ToString
                ' The text is trimmed and each single quote is doubled, so O'Neil is sent as
                ' O''Neil.
                .CercaValore = Me.txtCerca.Text.Trim().Replace("'", "''")
            End With
            Return bllProd.getLista(complFiltri)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub LoadGriglia()
        Try
            ' Nothing loads until InitGriglia has given the grid its columns.
            If Me.GsGrid.DGGridView.Columns.Count = 0 Then Return
            Me.GsGrid.DataSource = Me.LoadDataset()
            Me.GsGrid.LoadZalmeLia()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub GsGrid_CmdCopiaClick(sender As Object, e As ZalmeLiaArgs) Handles GsGrid.CmdCopiaClick
        Try
            Utility.TryParse(e.IdValue, 0)
            Cursor = Cursors.WaitCursor
            ' The product id is read from the first cell of the clicked row, with 0 used when it
            ' cannot be parsed, and Copia marks the detail form as a copy.
            Using frmProd As New FrmProdotti With {.IdProdotto = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(0).Value, 0), .Copia = True}
                frmProd.ShowDialog()
            End Using
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            Cursor = Cursors.WaitCursor
            Using frmProd As New FrmProdotti With {.IdProdotto = Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(0).Value, 0)}
                frmProd.ShowDialog()
            End Using
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CmdEsporta_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdEsportaClick
        Try
            ' The grid's data source is replaced with a reload that uses page size 0 instead of
            ' the grid's setting, and it keeps that data until the next LoadGriglia.
            GsGrid.DataSource = Me.LoadDataset(0)
            GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            Cursor = Cursors.WaitCursor
            Using frmProd As New FrmProdotti With {.IdProdotto = 0}
                frmProd.ShowDialog()
            End Using
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A paging change keeps the grid's current page number, unlike a new search.
    ''' </summary>
    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        LoadGriglia()
    End Sub

    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Try
            ' A new search always restarts from the first page.
            GsGrid.NumeroPagina = 1
            LoadGriglia()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            ' The id comes from the event's IdValue and falls back to 0 if it does not parse.
            Dim id As Integer = Utility.TryParse(e.IdValue, 0)

            Dim repoProdotti As New GestionaleSempliceDataModels.RepoProdotti
            repoProdotti.DeleteProdotto(id)
            ' The row is removed only after DeleteProdotto returns, and the grid is not reloaded.
            GsGrid.RemoveAt(e.RowIndex)
        Catch ex As DbUpdateException
            MessageBox.Show("Impossibile eliminare il prodotto!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
