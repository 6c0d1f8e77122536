' Searches saved action texts in pages of 50, filtered by an optional date range and by customers
' or suppliers, and hands the text picked by double-click back to the opening form. Load builds a
' one-column grid, then hooks the filter controls to FunctionCerca, which goes back to page 1 and
' calls LoadGriglia. The current page lives only in lbl_npage's text, which the paging buttons
' change before each reload.
Imports GestionaleSempliceDataModels
Imports MySql.Data.MySqlClient

Public Class FrmCercaTestiAzioni
    Inherits DevComponents.DotNetBar.Office2007Form

    Private btnEsci As System.Windows.Forms.Button
    Dim RowEdit As Integer
    ''' <summary>
    ''' Column tags use "Column|DIR" form, and LoadGriglia turns the pipe into a space before
    ''' sending it.
    ''' </summary>
    Private orderBy As String = "DataAzione DESC"
    ''' <summary>
    ''' The double-click handler casts this to FrmAzioni, so any other caller form makes the
    ''' selection fail.
    ''' </summary>
    Private _formCalled As System.Windows.Forms.Form


    Public Sub New(formCalled As System.Windows.Forms.Form)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        btnEsci = New System.Windows.Forms.Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        ' The button is never shown, but as CancelButton it lets the Esc key close the form
        ' through btnEsci_Click.
        Me.CancelButton = btnEsci
        _formCalled = formCalled
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            ' Handlers are attached after InitGriglia and before rdbCLienti is checked, so that
            ' change fires CheckedChanged and runs the first search. Choosing rdbFornitori
            ' unchecks rdbCLienti, which fires the same event.
            AddHandler dtpDataDal.ValueChanged, AddressOf FunctionCerca
            AddHandler dtpDataAl.ValueChanged, AddressOf FunctionCerca
            AddHandler rdbCLienti.CheckedChanged, AddressOf FunctionCerca
            rdbCLienti.Checked = True
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub FunctionCerca(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A new filter can shrink the result count, so paging starts again from 1.
            lbl_npage.Text = "1"
            LoadGriglia()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub InitGriglia()
        Dim style As New DataGridViewCellStyle()
        style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLista.Rows.Clear()
        dgLista.Columns.Clear()

        Dim ColTesto As New DataGridViewTextBoxColumn
        ColTesto = New DataGridViewTextBoxColumn
        ColTesto.Width = dgLista.Width
        ColTesto.HeaderText = "Testo"
        ' An empty tag makes the header-click handler skip sorting for this column.
        ColTesto.Tag = ""
        ColTesto.Visible = True
        dgLista.Columns.Add(ColTesto)
    End Sub

    Public Sub LoadGriglia()
        Dim selCLiFor As Int16
        ' Nothing is queried until InitGriglia has added the column.
        If dgLista.Columns.Count > 0 Then
            If (rdbCLienti.Checked) Then
                selCLiFor = 0
            Else
                If (rdbFornitori.Checked) Then
                    selCLiFor = 1
                End If
            End If
            Dim ds As New DataSet
            Dim custDA As New MySqlDataAdapter("Sel_TestoAzioniPaging", CurrentSession.DbConnection)
            custDA.SelectCommand.CommandType = CommandType.StoredProcedure
            custDA.SelectCommand.Parameters.AddWithValue("@intPage", Val(lbl_npage.Text))
            custDA.SelectCommand.Parameters.AddWithValue("@intPageSize", 50)
            custDA.SelectCommand.Parameters.AddWithValue("@OrderBY", TryParse(orderBy, "").Replace("|", " "))
            ' An unchecked date picker sends NULL for that bound.
            If dtpDataDal.Checked Then
                custDA.SelectCommand.Parameters.AddWithValue("@DataDal", dtpDataDal.Value)
            Else
                custDA.SelectCommand.Parameters.AddWithValue("@DataDal", DBNull.Value)
            End If
            If dtpDataAl.Checked Then
                custDA.SelectCommand.Parameters.AddWithValue("@DataAl", dtpDataAl.Value)
            Else
                custDA.SelectCommand.Parameters.AddWithValue("@DataAl", DBNull.Value)
            End If
            custDA.SelectCommand.Parameters.AddWithValue("@selCLiFor", selCLiFor)
            custDA.Fill(ds)

            dgLista.Rows.Clear()
            If (ds IsNot Nothing AndAlso ds.Tables.Count > 0) Then

                For Each row As DataRow In ds.Tables(0).Rows
                    Dim dataGridRow As New DataGridViewRow
                    dataGridRow.CreateCells(dgLista)
                    Dim index = 0
                    dataGridRow.Cells(index).Value = TryParse(row.Item("TestoAzione"), "")
                    dgLista.Rows.Add(dataGridRow)
                Next
            End If

            Dim tot = 0
            Try
                ' Every row carries intTotalHits: 120 hits gives Ceiling(2.4) = 3 pages. An empty
                ' result has no Rows(0), so the catch sets 0 pages.
                tot = Val(ds.Tables(0).Rows(0).Item("intTotalHits"))
                lbl_totpage.Text = Math.Ceiling(tot / 50)
            Catch ex As Exception
                lbl_totpage.Text = 0
            End Try

            Btn_PagePrev.Enabled = Val(lbl_npage.Text) <> 1
            ' With 0 pages, 1 < 0 is false and Next stays disabled.
            Btn_PageNext.Enabled = Val(lbl_npage.Text) < Val(lbl_totpage.Text)
            dgLista.ClearSelection()
        End If
    End Sub

    Private Sub Btn_PagePrev_Click(sender As System.Object, e As System.EventArgs) Handles Btn_PagePrev.Click
        ' Text minus 1 relies on late-bound conversion, so "3" becomes 2.
        lbl_npage.Text = Val(lbl_npage.Text - 1)
        LoadGriglia()
    End Sub

    Private Sub Btn_PageNext_Click(sender As System.Object, e As System.EventArgs) Handles Btn_PageNext.Click
        lbl_npage.Text = Val(lbl_npage.Text + 1)
        LoadGriglia()
    End Sub


    Private Sub dgLista_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLista.CellDoubleClick
        Try
            ' A header row has index -1 and carries no text.
            If (e.RowIndex = -1) Then
                Exit Sub
            End If
            Dim testo = TryParse(dgLista.Rows(e.RowIndex).Cells(0).Value, "")
            CType(_formCalled, FrmAzioni).ValorizzaTesto(testo)
            Me.Close()
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgLista_ColumnHeaderMouseClick(ByVal sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgLista.ColumnHeaderMouseClick
        Try
            ' Every tag in this grid is empty, so clicks end here.
            If TryParse(dgLista.Columns(e.ColumnIndex).Tag, "") = "" Then Exit Sub
            orderBy = dgLista.Columns(e.ColumnIndex).Tag.ToString()
            ' The query uses the tag's current direction, and the tag is then flipped, so the next
            ' click sorts the other way.
            LoadGriglia()
            If TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|DESC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString().Replace("|DESC", "|ASC")
            Else
                If TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|ASC") > -1 Then
                    dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString().Replace("|ASC", "|DESC")
                End If
            End If
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub
    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
