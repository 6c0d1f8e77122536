Imports GestionaleSempliceDataModels

''' <summary>
''' Delivery notes list: the Ordine rows of the DDT type, filtered by dates, number and customer;
''' open or create in Fattura (tipologia 6), delete through Del_DocumentiAttivi, export.
''' </summary>
Public Class FrmEleDocTrasporto

#Region "FORM e Griglia"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            LoadCboFiltri()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Public Sub LoadCboFiltri()
        CboCliente.DisplayMember = "Value"
        CboCliente.ValueMember = "Key"
        Using repo As New RepoClienti
            CboCliente.DataSource = repo.ListaClienti
        End Using
    End Sub

    Private Sub InitGriglia()
        ' The New command is shown according to Utility.CountDDT.
        GsGrid.CmdNuovoVisibile = Utility.CountDDT()
        GsGrid.CmdEsportaVisibile = True
        GsGrid.InitLista(2)
        GsGrid.ProjectName = Utility.projectName
    End Sub

    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        ' Reuses the sales-list query restricted to the delivery-note type, so filters, sorting
        ' and paging behave the same.
        Return FrmEleDocAttivi.ListaDocumenti(New List(Of Byte) From {PrivateModels.Enum.TipologiaDocumenti.DocumentodiTrasporto}, dtDal, DtAl, txt_numeroDoc.Text,
                                              Utility.TryParse(CboCliente.SelectedValue, 0), GsGrid.OrderBy, GsGrid.NumeroPagina, IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize))
    End Function

    Public Sub LoadGriglia()
        Try
            If GsGrid.DGGridView.Columns.Count = 0 Then Exit Sub
            GsGrid.DataSource = LoadDataset(-1)
            GsGrid.LoadZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region

#Region "Eventi"
    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            Cursor = Cursors.WaitCursor
            ' Here IdValue is parsed directly as the order id, with no "|" parts; the type is
            ' always the delivery note.
            Dim frm As New Fattura With {.idOrdine = Utility.TryParse(e.IdValue, 0), .tipologia = PrivateModels.Enum.TipologiaDocumenti.DocumentodiTrasporto}
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            ' The subtype is always 0 for delivery notes.
            ClsOrdini.DeleteDocAttivo(Utility.TryParse(e.IdValue, 0), PrivateModels.Enum.TipologiaDocumenti.DocumentodiTrasporto, 0)
            GsGrid.RemoveAt(e.RowIndex)
            ' Only the warehouse grid is reloaded after a delivery-note delete.
            FrmMagazzino.LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            Cursor = Cursors.WaitCursor
            ' idOrdine 0 opens Fattura for a new delivery note.
            Dim frm As New Fattura With {.idOrdine = 0, .tipologia = PrivateModels.Enum.TipologiaDocumenti.DocumentodiTrasporto}
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        LoadGriglia()
    End Sub

    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Try
            ' Validates the date pair and restarts from page 1 before reloading.
            If Utility.ControlloDate(Me.dtDal, Me.DtAl) Then
                Me.GsGrid.NumeroPagina = 1
                LoadGriglia()
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub Frm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter runs the same search as the button.
        If e.KeyCode = Keys.Enter Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CmdEsporta_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdEsportaClick
        Try
            ' Page size 0 makes ListaDocumenti return every matching delivery note for the export.
            Me.GsGrid.DataSource = LoadDataset(0)
            Me.GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region
End Class
