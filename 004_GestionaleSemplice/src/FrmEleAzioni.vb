Imports GestionaleSempliceDataModels

''' <summary>
''' Actions list (reminders, e-mails, SMS): BLLAzioni.ListaAzioniPaging (Sel_ListaAzioniPaging)
''' with text (recipient, name, subject), dates, type and done filters; open or create in FrmAzioni, delete, export.
''' </summary>
Public Class FrmEleAzioni

#Region "FORM e Griglia"
    ''' <summary>
    ''' The grid is set up and the type filter filled before the first load, which reads both.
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
    ''' Binds the action-type filter to RepoTipoAzioni's Key/Value list; the repository is disposed
    ''' once the list is bound.
    ''' </summary>
    Public Sub LoadCboFiltri()
        CboTipoAzione.DisplayMember = "Value"
        CboTipoAzione.ValueMember = "Key"
        Using repo As New RepoTipoAzioni
            CboTipoAzione.DataSource = repo.ListaTipoAzioni
        End Using
    End Sub

    Private Sub InitGriglia()
        ' The New command is shown according to Utility.CountAzioni.
        GsGrid.CmdNuovoVisibile = Utility.CountAzioni()
        GsGrid.CmdEsportaVisibile = True
        GsGrid.InitLista(4)
        GsGrid.ProjectName = Utility.projectName
    End Sub

    ''' <summary>
    ''' One page of actions as table "Table", one column per AzioneLista property plus intTotalHits.
    ''' </summary>
    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        ' -1 all, 0 still to do, 1 done.
        Dim evase As Integer = -1
        ' With neither option ticked, evase stays -1 and no done filter applies.
        If optDaEvadere.Checked Then evase = 0
        If optEvase.Checked Then evase = 1
        Dim idTipo As Integer? = Nothing
        ' A type key of 0 or one that cannot be parsed leaves idTipo Nothing, meaning no type
        ' filter.
        If Utility.TryParse(CboTipoAzione.SelectedValue, 0) > 0 Then idTipo = Utility.TryParse(CboTipoAzione.SelectedValue, 0)
        Dim dal As Date? = Nothing
        Dim al As Date? = Nothing
        ' A date picker counts only when its box is ticked, and only its date part is passed.
        If dtDal.Checked Then dal = dtDal.Value.Date
        If DtAl.Checked Then al = DtAl.Value.Date

        Dim lista As ICollection(Of JalleNor.Azioni.AzioneLista)
        Using bll As New GSBLL.Azioni.BLLAzioni
            ' A page size of -1 means the grid's own page size. The grid's sort text "field|DESC"
            ' is passed as "field DESC".
            lista = bll.ListaAzioniPaging(GsGrid.NumeroPagina, IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize), GsGrid.OrderBy.Replace("|", " "), txtCerca.Text.Trim, dal, al, evase, idTipo)
        End Using
        ' The table is shaped by reflection, so a new AzioneLista property becomes a column.
        ' Nullable types are unwrapped because DataTable columns cannot be Nullable(Of T).
        Dim proprieta = GetType(JalleNor.Azioni.AzioneLista).GetProperties
        Dim dt As New DataTable("Table")
        For Each p In proprieta
            dt.Columns.Add(p.Name, If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType))
        Next
        dt.Columns.Add("intTotalHits", GetType(Integer))
        For Each az In lista
            Dim row As DataRow = dt.NewRow
            For Each p In proprieta
                ' Properties that are Nothing are stored as DBNull.
                row(p.Name) = If(p.GetValue(az), DBNull.Value)
            Next
            ' Every row carries the total count the page query returned.
            row("intTotalHits") = az.TotalHits
            dt.Rows.Add(row)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Return ds
    End Function

    Public Sub LoadGriglia()
        Try
            ' Skips loading until InitLista has created the grid columns.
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
    ''' Opens the action modally by the grid's id value; 0 if that value cannot be parsed.
    ''' </summary>
    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            Cursor = Cursors.WaitCursor
            Dim frmEntry As New FrmAzioni
            frmEntry.idazione = Utility.TryParse(e.IdValue, 0)
            frmEntry.ShowDialog()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The row leaves the grid only after the delete succeeds, and the home form's action list is
    ''' reloaded too.
    ''' </summary>
    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            Using bll As New GSBLL.Azioni.BLLAzioni
                bll.Delete(Utility.TryParse(e.IdValue, 0))
            End Using
            GsGrid.RemoveAt(e.RowIndex)
            Benvenuto.LoadAzioni()
        Catch ex As System.Data.Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' FrmAzioni is opened without setting idazione.
    ''' </summary>
    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            Cursor = Cursors.WaitCursor
            Dim frmEntry As New FrmAzioni
            frmEntry.ShowDialog()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub GsGrid_ReloadGriglia() Handles GsGrid.ReloadGrigliaPaginazione
        LoadGriglia()
    End Sub

    ''' <summary>
    ''' The search runs only when ControlloDate accepts the two dates. It restarts from page 1, so a
    ''' narrower filter does not land on a page past the end.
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
    ''' Enter runs the same search as the button.
    ''' </summary>
    Private Sub Frm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The grid source is replaced by a dataset asked for with page size 0, and that dataset is
    ''' exported.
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
