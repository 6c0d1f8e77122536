Imports GestionaleSempliceDataModels
Imports MySql.Data.MySqlClient
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
''' <summary>
''' Lists purchase documents in a paged grid, filtered by supplier search, document kind, paid
''' state, date range, number and expense account, and opens, creates, deletes or exports them.
''' </summary>
Public Class FrmEleDocPassivi
#Region "FORM e Griglia"
    ''' <summary>
    ''' The grid is set up before the filter combos are filled; any exception raised here is caught
    ''' and ignored.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            loadCboFiltri()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadContoSpese()
        Dim classLoadcbo As New LoadCbo
        classLoadcbo.LoadContoSpese(CboContoSpese)
    End Sub
    ''' <summary>
    ''' The search-by keys keep their surrounding spaces because LoadDataset puts the key directly
    ''' in front of the chosen search-type value when it builds the search string.
    ''' </summary>
    Public Sub loadCboFiltri()
        Try
            cbo_Cercatipo.Items.Clear()
            cbo_Cercatipo.DisplayMember = "Value"
            cbo_Cercatipo.ValueMember = "Key"
            cbo_Cercatipo.DataSource = Utility.LoadTipoFiltro()
            Cbo_CercaPer.Items.Clear()
            Cbo_CercaPer.DisplayMember = "Value"
            Cbo_CercaPer.ValueMember = "Key"
            Dim _ListaOrder As New List(Of PrivateModels.KeyValuePairString)
            _ListaOrder.Add(New PrivateModels.KeyValuePairString With {.Key = " Fornitore.ragioneSociale ", .Value = "Ragione Sociale"})
            _ListaOrder.Add(New PrivateModels.KeyValuePairString With {.Key = " Fornitore.piva ", .Value = "Partita Iva"})
            _ListaOrder.Add(New PrivateModels.KeyValuePairString With {.Key = " o.idFornitore ", .Value = "Codice Fornitore"})
            Cbo_CercaPer.DataSource = _ListaOrder
            LoadContoSpese()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    Private Sub InitGriglia()
        Try
            Me.GsGrid.CmdNuovoVisibile = True
            Me.GsGrid.CmdEsportaVisibile = True
            GsGrid.InitLista(8)
            GsGrid.ProjectName = Utility.projectName
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A Pagesize of -1 means the grid's RecordPerPagina is used; CmdEsporta_Click passes 0
    ''' instead. Every filter control is read here, so changing the form's filters means changing
    ''' the stored procedure parameters too.
    ''' </summary>
    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        Try
            Dim _VarCerca As String = ""
            ' The search string is built only when text was typed. It joins the field key with the
            ' search-type value, where any "+++" is replaced by the typed text with each single
            ' quote doubled, so l'arte becomes l''arte.
            If txtCerca.Text.Trim <> "" Then _VarCerca = Cbo_CercaPer.SelectedValue.ToString & cbo_Cercatipo.SelectedValue.ToString.Replace("+++", txtCerca.Text.Replace("'", "''"))
            Dim chkFattura As Integer
            Dim chkNotaCredito As Integer
            Dim ChkReso As Integer
            ' A ticked box sends 4 or 5 and an unticked box sends 0.
            If chkFatture.Checked Then chkFattura = 4 Else chkFattura = 0
            If chkResi.Checked Then ChkReso = 5 Else ChkReso = 0
            ' -1 is sent when neither paid-state option is chosen, 0 for documents still to pay
            ' and 1 for paid ones.
            Dim saldato As Integer = -1
            If optDaSaldare.Checked Then
                saldato = 0
            ElseIf OptSaldato.Checked Then
                saldato = 1
            End If
            'Set Tb
            Dim Tb As New DataSet
            ' The procedure does the paging on the server, so the page number and page size are
            ' passed as parameters.
            Dim _Adp As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ListaDocumentiPassiviPaging", CurrentSession.DbConnection)
            _Adp.SelectCommand.CommandType = CommandType.StoredProcedure
            _Adp.SelectCommand.Parameters.AddWithValue("@intPage", GsGrid.NumeroPagina)
            _Adp.SelectCommand.Parameters.AddWithValue("@intPageSize", If(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize))
            ' The grid's ordering keeps field and direction apart with a pipe, so "col|DESC" is
            ' sent as "col DESC"; a missing value falls back to an empty string.
            _Adp.SelectCommand.Parameters.AddWithValue("@OrderBY", Utility.TryParse(Me.GsGrid.OrderBy, "").Replace("|", " "))
            _Adp.SelectCommand.Parameters.AddWithValue("@varchar", _VarCerca)
            _Adp.SelectCommand.Parameters.AddWithValue("@ChkFattura", chkFattura)
            _Adp.SelectCommand.Parameters.AddWithValue("@ChkReso", ChkReso)
            _Adp.SelectCommand.Parameters.AddWithValue("@ChkNota", chkNotaCredito)
            _Adp.SelectCommand.Parameters.AddWithValue("@Saldato", saldato)
            ' An unticked date picker sends DBNull rather than its shown value.
            If dtDal.Checked Then _Adp.SelectCommand.Parameters.AddWithValue("@DataDal", dtDal.Value) Else _Adp.SelectCommand.Parameters.AddWithValue("@DataDal", DBNull.Value)
            If DtAl.Checked Then _Adp.SelectCommand.Parameters.AddWithValue("@DataAl", DtAl.Value) Else _Adp.SelectCommand.Parameters.AddWithValue("@DataAl", DBNull.Value)
            _Adp.SelectCommand.Parameters.AddWithValue("@NumDoc", Utility.TryParse(txt_numeroFattura.Text, ""))
            ' With no expense account selected, 0 is sent.
            _Adp.SelectCommand.Parameters.AddWithValue("@IdContoSpese", Utility.TryParse(CboContoSpese.SelectedValue, 0))
            _Adp.Fill(Tb)
            Return Tb
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub LoadGriglia()
        Try
            ' A grid without columns has not been initialised, so nothing is loaded.
            If GsGrid.DGGridView.Columns.Count = 0 Then Exit Sub
            Dim ds As DataSet = LoadDataset(-1)
            ' The total label starts at zero and takes SommaTotale from the first row of the first
            ' table only when the dataset holds rows.
            lbl_Totale.Text = Utility.EuroOut(0, "2")
            If Utility.DatasetIsFull(ds) Then
                lbl_Totale.Text = Utility.EuroOut(Utility.tryparseDecimal(ds.Tables(0).Rows(0).Item("SommaTotale"), 0), "2")
            End If
            Me.GsGrid.DataSource = ds
            Me.GsGrid.LoadZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

#End Region
#Region "Eventi"
    ''' <summary>
    ''' IdValue holds the document id, then the kind, joined by a pipe; the kind falls back to 4
    ''' when it cannot be read.
    ''' </summary>
    Private Sub dgLista_CellDoubleClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellDoubleClick
        Try
            Dim _valori() As String = Split(e.IdValue, "|")
            Cursor = Cursors.WaitCursor
            Dim frm As New FatturaAcquisto(Utility.TryParse(_valori(0), 0), Utility.TryParse(_valori(1), 4))
            frm.ShowDialog()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The document is loaded by id, marked Deleted and saved. This form's grid and the grids of
    ''' FrmMagazzino and FrmElePagamenti are then reloaded, since they show data from the same
    ''' documents.
    ''' </summary>
    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            Dim _valori() As String = Split(e.IdValue, "|")
            Using Db = New GSDataModel
                Dim _IdFatturaAcquisto As Integer = Utility.TryParse(_valori(0), 0)
                Dim _FatturaAcquisto = (From c In Db.FatturaAcquisto Where c.idFatturaAcquisto = _IdFatturaAcquisto).FirstOrDefault
                Db.Entry(_FatturaAcquisto).State = EntityState.Deleted
                Db.SaveChanges()
            End Using
            LoadGriglia()
            FrmMagazzino.LoadGriglia()
            FrmElePagamenti.LoadGriglia()
        Catch DbEx As DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Id 0 opens the purchase document form for a new record of kind 4.
    ''' </summary>
    Private Sub cmdNuovo_Click(sender As Object, e As EventArgs) Handles GsGrid.CmdNuovoClick
        Try
            Cursor = Cursors.WaitCursor
            Dim frm As New FatturaAcquisto(0, 4)
            frm.ShowDialog()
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
    ''' The search runs only if the date range passes ControlloDate, and it restarts from page 1 so
    ''' the new filter does not land on a page that no longer exists.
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
    ''' Enter runs the same path as the search button.
    ''' </summary>
    Private Sub Frm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_cerca_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' The grid's data source is replaced by a dataset loaded with page size 0 before exporting, so
    ''' the export uses that set rather than the page shown.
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
