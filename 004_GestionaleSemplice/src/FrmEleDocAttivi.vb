Imports GestionaleSempliceDataModels
Imports System.Data.Entity.Infrastructure
Imports System.Linq.Expressions

''' <summary>
''' Sales documents list (quotes, invoices, receipts, credit notes): filters, paged grid, open in
''' Fattura, delete through Del_DocumentiAttivi, export, and the e-invoice XML of an invoice.
''' </summary>
Public Class FrmEleDocAttivi
    Public FormCalled As Form
    ''' <summary>
    ''' Customer the list opens filtered on; 0 for all.
    ''' </summary>
    Public PreSelByIdCliente As Integer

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
        ' The preselected customer is set after binding, since the combo only has entries once
        ' DataSource is assigned.
        Utility.SetDropDownValuePairInt(CboCliente, PreSelByIdCliente)
    End Sub

    Private Sub InitGriglia()
        GsGrid.CmdEsportaVisibile = True
        GsGrid.InitLista(PrivateModels.Enum.EnumIdTipoGridControl.EleDocAttivi)
        GsGrid.ProjectName = Utility.projectName
    End Sub

    Private Function LoadDataset(Optional Pagesize As Integer = -1) As DataSet
        ' Collects the ticked document types. With none ticked, tipi.Contains is false for every
        ' row, so the list is empty.
        Dim tipi As New List(Of Byte)
        If chkFatture.Checked Then tipi.Add(PrivateModels.Enum.TipologiaDocumenti.FatturadiVendita)
        If chkNote.Checked Then tipi.Add(PrivateModels.Enum.TipologiaDocumenti.NotadiCredito)
        If chkPreventivi.Checked Then tipi.Add(PrivateModels.Enum.TipologiaDocumenti.Preventivo)
        If chkRicevute.Checked Then tipi.Add(PrivateModels.Enum.TipologiaDocumenti.RicevutaFiscale)
        Return ListaDocumenti(tipi, dtDal, DtAl, txt_numeroDoc.Text, Utility.TryParse(CboCliente.SelectedValue, 0),
                              GsGrid.OrderBy, GsGrid.NumeroPagina, IIf(Pagesize = -1, GsGrid.RecordPerPagina, Pagesize))
    End Function

    ''' <summary>
    ''' One page of Ordine rows of the given types as table "Table" with intTotalHits; a page size
    ''' of 0 returns them all. Also used by FrmEleDocTrasporto.
    ''' </summary>
    Friend Shared Function ListaDocumenti(tipi As List(Of Byte), dal As DateTimePicker, al As DateTimePicker, numero As String, idCliente As Integer,
                                          orderBy As String, pagina As Integer, pageSize As Integer) As DataSet
        Using db As New GSDataModel
            Dim q = db.Ordine.Where(Function(o) tipi.Contains(o.tipologia))
            If dal.Checked Then
                ' The date is copied to a local variable, so the query captures a plain Date
                ' rather than the control.
                Dim dataDal As Date = dal.Value.Date
                q = q.Where(Function(o) o.dataOrdine >= dataDal)
            End If
            If al.Checked Then
                ' The upper bound is the next midnight, exclusive, so the whole "al" day is
                ' included. With al on the 10th, rows before the 11th at 00:00 are kept.
                Dim dataAl As Date = al.Value.Date.AddDays(1)
                q = q.Where(Function(o) o.dataOrdine < dataAl)
            End If
            Dim num As Long
            ' Text that parses as a whole number filters on numero. Any other non-empty text must
            ' equal Protocollo exactly.
            If Long.TryParse(numero.Trim, num) Then
                q = q.Where(Function(o) o.numero = num)
            ElseIf numero.Trim <> "" Then
                Dim prot As String = numero.Trim
                q = q.Where(Function(o) o.Protocollo = prot)
            End If
            If idCliente > 0 Then q = q.Where(Function(o) o.idCliente = idCliente)

            ' The total is counted before paging, so it is the number of all matching documents.
            Dim totale As Integer = q.Count
            ' The sort text is "field|ASC" or "field|DESC". Appending "|" guarantees a second
            ' element: "totale" alone gives {"totale", "", ""}, and Nothing gives {"", ""}.
            Dim campo() As String = (If(orderBy, "") & "|").Split("|"c)
            ' Anything but "ASC", including an empty direction, sorts descending.
            Dim desc As Boolean = campo(1) <> "ASC"
            Dim qo As IOrderedQueryable(Of Ordine)
            Select Case campo(0)
                Case "Protocollo" : qo = Ordina(q, Function(o) o.numero, desc)
                Case "DesTipoDoc" : qo = Ordina(q, Function(o) o.tipologia, desc)
                ' The customer sort key joins company, surname and name, with null parts treated
                ' as empty.
                Case "Cliente" : qo = Ordina(q, Function(o) If(o.Cliente.ragioneSociale, "") & If(o.Cliente.cognome, "") & If(o.Cliente.nome, ""), desc)
                Case "imponibile" : qo = Ordina(q, Function(o) o.imponibile, desc)
                Case "imposta" : qo = Ordina(q, Function(o) o.imposta, desc)
                Case "totale" : qo = Ordina(q, Function(o) o.totale, desc)
                Case "ImportoDaSaldare" : qo = Ordina(q, Function(o) o.ImportoDaSaldare, desc)
                ' An unknown or empty field sorts by document date.
                Case Else : qo = Ordina(q, Function(o) o.dataOrdine, desc)
            End Select
            ' idOrdine descending breaks ties, so rows with equal keys keep a fixed order across
            ' pages.
            q = qo.ThenByDescending(Function(o) o.idOrdine)
            ' Page 2 with size 20 skips 20 and takes 20. A size of 0 or less returns every row.
            If pageSize > 0 Then q = q.Skip((pagina - 1) * pageSize).Take(pageSize)

            Dim righe = q.Select(Function(o) New With {o.idOrdine, o.tipologia, o.IdSTFattura, o.dataOrdine, o.numero, o.Protocollo,
                                                       o.Cliente.ragioneSociale, o.Cliente.cognome, o.Cliente.nome, o.Bas_SottoTipoFattura.DesSTFattura,
                                                       o.imponibile, o.imposta, o.totale, o.ImportoDaSaldare}).ToList

            Dim dt As New DataTable("Table")
            ' Columns added without a type are String columns.
            For Each c In {"idOrdine", "tipologia", "IdSTFattura", "Protocollo", "DesTipoDoc", "Cliente", "FE", "intTotalHits"}
                dt.Columns.Add(c)
            Next
            dt.Columns.Add("dataOrdine", GetType(Date))
            For Each c In {"imponibile", "imposta", "totale", "ImportoDaSaldare"}
                dt.Columns.Add(c, GetType(Decimal))
            Next
            For Each r In righe
                Dim tipo As String = RepoOrdini.getDesTipologiaDocumenti(r.tipologia)
                ' Only invoices get their subtype appended to the type description.
                If r.tipologia = PrivateModels.Enum.TipologiaDocumenti.FatturadiVendita AndAlso r.DesSTFattura <> "" Then tipo &= " " & r.DesSTFattura
                Dim fe As String = ""
                ' Only invoices and credit notes get the "Crea XML" link. Other rows keep "" and
                ' dgLista_CellClick ignores them.
                If r.tipologia = PrivateModels.Enum.TipologiaDocumenti.FatturadiVendita OrElse r.tipologia = PrivateModels.Enum.TipologiaDocumenti.NotadiCredito Then fe = "Crea XML"
                ' Values are positional and must follow the column order: the 8 text columns, then
                ' dataOrdine, then the 4 amounts. The protocol falls back to the number when it is
                ' null.
                dt.Rows.Add(r.idOrdine, r.tipologia, If(r.IdSTFattura, 0), If(r.Protocollo, Utility.TryParse(r.numero, "")), tipo,
                            (r.ragioneSociale & " " & r.cognome & " " & r.nome).Trim, fe, totale,
                            r.dataOrdine, r.imponibile, r.imposta, r.totale, r.ImportoDaSaldare)
            Next
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Return ds
        End Using
    End Function

    ''' <summary>
    ''' Generic in the key type, so one helper serves the Long, Byte, String, Date and Decimal keys
    ''' used by ListaDocumenti.
    ''' </summary>
    Private Shared Function Ordina(Of TKey)(q As IQueryable(Of Ordine), chiave As Expression(Of Func(Of Ordine, TKey)), desc As Boolean) As IOrderedQueryable(Of Ordine)
        Return If(desc, q.OrderByDescending(chiave), q.OrderBy(chiave))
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
            ' IdValue holds the id, the type and the invoice subtype, separated by "|" in that
            ' order.
            Dim _valori() As String = Split(e.IdValue, "|")
            Cursor = Cursors.WaitCursor
            Dim frm As New Fattura With {.idOrdine = Utility.TryParse(_valori(0), 0), .tipologia = Utility.TryParse(_valori(1), 0), .IdSottoTipoFattura = Utility.TryParse(_valori(2), 0)}
            frm.ShowDialog()
            frm.Dispose()
            ' Reloads after the dialog closes, so edits made in Fattura show in the list.
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgLista_CmdEliminaClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CmdEliminaClick
        Try
            Dim _valori() As String = Split(e.IdValue, "|")
            ' The id, type and subtype are passed as they came from the row.
            ClsOrdini.DeleteDocAttivo(Utility.TryParse(_valori(0), 0), Utility.TryParse(_valori(1), 0), Utility.TryParse(_valori(2), 0))
            GsGrid.RemoveAt(e.RowIndex)
            ' The warehouse and payments grids are reloaded after the delete.
            FrmMagazzino.LoadGriglia()
            FrmElePagamenti.LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The "Crea XML" link writes the e-invoice file to the folder the FE jobs send from and
    ''' records it; the validation errors are shown instead when the invoice is not valid.
    ''' </summary>
    Private Sub dgLista_CellClick(sender As Object, e As ZalmeLia.ZalmeLiaArgs) Handles GsGrid.CellClick
        ' Acts only on a data row in the column bound to "FE".
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse GsGrid.DGGridView.Columns(e.ColumnIndex).DataPropertyName <> "FE" Then Exit Sub
        ' Rows with no link text are neither invoices nor credit notes.
        If Utility.TryParse(GsGrid.DGGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, "") = "" Then Exit Sub
        Try
            Cursor = Cursors.WaitCursor
            Dim idOrdine As Long = Utility.TryParse(Split(e.IdValue, "|")(0), 0)
            ' The output folder is created under the attachments path if it does not exist.
            Dim pathSave As String = IO.Path.Combine(ClsCurrent.CurrentAllegatiFilePath, "FileFE\")
            If Not IO.Directory.Exists(pathSave) Then IO.Directory.CreateDirectory(pathSave)
            Dim GSF As New FEImplementation.GSFattura() With {.ConnectionString = CurrentSession.DbConnection, .PathSave = pathSave}
            Dim res = GSF.CreaFattura(idOrdine)
            If res.IsValid Then
                Using dal As New FEImplementation.Services.DAL(GSF.ConnectionString)
                    ' The file is recorded only when the invoice passed validation.
                    dal.RegistraCreazioneFileXml(idOrdine, GSF.FileName, "File XML creato", 1)
                End Using
                MessageBox.Show("File creato: " & GSF.FullPathName, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Shows one line per validation error, as "property: message".
                MessageBox.Show(String.Join(vbCrLf, res.Errors.Select(Function(er) er.PropertyName & ": " & er.ErrorMessage)), Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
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
            ' With page size 0, ListaDocumenti returns every matching document, so the export is
            ' not limited to the current page.
            Me.GsGrid.DataSource = LoadDataset(0)
            Me.GsGrid.EsportaZalmeLia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region
End Class
