' Lets the user search customers or suppliers through paged MySQL stored procedures and tick
' recipients, which are collected in listaselezionati and passed to the calling FrmAzioni on
' confirm. Load builds the grid columns and then checks the customers radio button, which runs
' loadCboFiltri; that fills the filter combo and starts the first search. Every search, page
' change and header sort ends in LoadGriglia, which reads the page number from lbl_npage and the
' sort from orderBy. Ticks are stored in listaselezionati by id plus customer/supplier flag, so
' they survive paging because LoadGriglia re-ticks matching rows.
Imports GestionaleSemplice.GestionaleSempliceDataModels
Imports GestionaleSemplice.ClsDestinatariAzione
Public Class FrmCercaClientiFornitori

#Region "Declare"
    Private RowEdit As Integer
    Private orderBy As String = "cognome"
    ''' <summary>
    ''' The form that opened this one, cast to FrmAzioni only when the selection is confirmed.
    ''' </summary>
    Private _formCalled As Form
    ''' <summary>
    ''' Stays False until the first loadCboFiltri run, so the first filter load keeps
    ''' listaselezionati and later ones clear it.
    ''' </summary>
    Private flgloaded As Boolean = False
    ''' <summary>
    ''' Selected recipients across all pages; an entry is identified by IdDest together with
    ''' IsCliente, because a customer and a supplier can share the same id.
    ''' </summary>
    Public Property listaselezionati As List(Of ClsDestinatariAzione) = New List(Of ClsDestinatariAzione)
    ''' <summary>
    ''' Must be set before the form loads, because InitGriglia reads it to hide the mobile or email
    ''' column and LoadGriglia sends it to the procedure.
    ''' </summary>
    Public Property IDTipoAzione As Integer = 0
#End Region
#Region "PUBLIC"
    Public Sub New(formCalled As Form)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' A Button created in code and wired to Close, so that CancelButton makes Esc close the
        ' dialog.
        Me.btnEsci = New System.Windows.Forms.Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click

        'ESC Exit
        Me.CancelButton = btnEsci
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _formCalled = formCalled

    End Sub

    Private Sub Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            ' Columns must exist before the first search, because LoadGriglia exits when the grid
            ' has no columns.
            InitGriglia()

            ' Only rdbCLienti is hooked: choosing the suppliers radio unchecks it, so this one
            ' handler covers switching in both directions.
            AddHandler rdbCLienti.CheckedChanged, AddressOf loadCboFiltri
            ' When this changes the value, it raises CheckedChanged and so runs loadCboFiltri,
            ' which also runs the first search.
            rdbCLienti.Checked = True

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
#End Region

#Region "PRIVATE"
    ''' <summary>
    ''' Shared handler for filter combo and text changes; any new filter restarts from page 1 before
    ''' reloading.
    ''' </summary>
    Private Sub FunctionCerca(sender As Object, e As EventArgs)
        Try
            lbl_npage.Text = "1"
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the fixed column layout, and LoadGriglia and the selection handlers address cells by
    ''' position. 0 is the hidden id, 1 the tick box, 2 to 9 are surname, name, company name, VAT
    ''' number, tax code, phone, mobile and email. Adding or reordering columns here means changing
    ''' those indexes too. A non-empty Tag holds the sort key and its next direction; an empty Tag
    ''' marks a column the header click ignores.
    ''' </summary>
    Private Sub InitGriglia()
        Dim griglia As DataGridView = dgLista
        Dim newCellStyle As DataGridViewCellStyle = New DataGridViewCellStyle
        newCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        griglia.Rows.Clear()
        griglia.Columns.Clear()
        Dim newCol As New DataGridViewTextBoxColumn

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "id"
            .Tag = "" ' костыль чтобы не сортировался
            .Visible = False
        End With
        griglia.Columns.Add(newCol)

        Dim newBtn As New DataGridViewCheckBoxColumn

        newBtn = New DataGridViewCheckBoxColumn
        With newBtn
            .HeaderText = ""
            .Tag = "" ' костыль чтобы не сортировался
            .FalseValue = True
        End With
        griglia.Columns.Add(newBtn)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Cognome"
            .Tag = "Cognome|ASC"
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Nome"
            .Tag = "Nome|ASC"
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Ragione Sociale"
            .Width = 200
            .Tag = "RagioneSociale|ASC"
        End With
        griglia.Columns.Add(newCol)


        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Partita Iva"
            .Tag = "piva|ASC"
            .Visible = False
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Codice Fiscale"
            .Tag = "cf|ASC"
            .Visible = False
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Telefono"
            .Tag = "tel|ASC"
            .Visible = False
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Cellulare"
            .Tag = "cell|ASC"
            ' For an email action the mobile column is hidden; below, for an SMS action the email
            ' column is hidden, so the user sees the contact field the action uses.
            If IDTipoAzione = TipologieAzioni.Email Then
                .Visible = False
            End If
        End With
        griglia.Columns.Add(newCol)

        newCol = New DataGridViewTextBoxColumn
        With newCol
            .HeaderText = "Email"
            .Tag = "email|ASC"
            .Width = 200
            If IDTipoAzione = TipologieAzioni.Sms Then
                .Visible = False
            End If
        End With
        griglia.Columns.Add(newCol)
    End Sub
    ''' <summary>
    ''' Rebuilds the "search by" choices for the selected kind of contact and then runs one search.
    ''' </summary>
    Sub loadCboFiltri()
        Dim listaValoriFiltro As List(Of Tuple(Of String, String))
        Try
            ' Handlers are detached while the combo is rebound, because resetting DataSource
            ' changes the selected index and would fire a search for each change. Removing before
            ' adding also stops repeat calls from attaching them twice.
            RemoveHandler cbo_CercaPer.SelectedIndexChanged, AddressOf FunctionCerca
            RemoveHandler txtCerca.TextChanged, AddressOf FunctionCerca
            cbo_CercaPer.DataSource = Nothing

            listaValoriFiltro = New List(Of Tuple(Of String, String))
            ' The blank first entry is the "no filter" choice and is what the combo selects after
            ' binding.
            listaValoriFiltro.Add(New Tuple(Of String, String)("", ""))
            If rdbCLienti.Checked = True Then

                ' Item1 is the column name sent as @CercaPer, padded with spaces; Item2 is the
                ' label shown to the user.
                listaValoriFiltro.Add(New Tuple(Of String, String)(" Cognome ", "Cognome"))
                listaValoriFiltro.Add(New Tuple(Of String, String)(" Nome ", "Nome"))
                listaValoriFiltro.Add(New Tuple(Of String, String)(" ragioneSociale ", "Ragione Sociale"))
                listaValoriFiltro.Add(New Tuple(Of String, String)(" idCliente ", "Codice Cliente"))
            ElseIf rdbFornitori.Checked = True Then

                listaValoriFiltro.Add(New Tuple(Of String, String)(" ragioneSociale ", "Ragione Sociale"))
                listaValoriFiltro.Add(New Tuple(Of String, String)(" piva ", "Partita Iva"))
                listaValoriFiltro.Add(New Tuple(Of String, String)(" idFornitore ", "Codice Fornitore"))

            End If
            With cbo_CercaPer
                .Items.Clear()
                .DisplayMember = "Item2"
                .ValueMember = "Item1"
                .DataSource = listaValoriFiltro
            End With

            If flgloaded = False Then
                flgloaded = True
            Else
                ' Switching between customers and suppliers drops every earlier tick.
                listaselezionati.Clear()
            End If

            AddHandler cbo_CercaPer.SelectedIndexChanged, AddressOf FunctionCerca
            AddHandler txtCerca.TextChanged, AddressOf FunctionCerca

            ' Called directly once, since the handlers were detached while the combo was bound.
            FunctionCerca(Nothing, Nothing)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Sub LoadGriglia()
        Dim proc_name As String
        Dim sAdapter As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim ds As DataSet
        Dim rowTot As Integer

        ' Guards calls made before InitGriglia has built the columns.
        If dgLista.Columns.Count = 0 Then
            Exit Sub
        End If
        proc_name = ""
        If rdbCLienti.Checked = True Then
            proc_name = "Sel_ListaClientiPaging"
        ElseIf rdbFornitori.Checked = True Then
            proc_name = "Sel_ListaFornitoriPaging"
        End If


        If proc_name = "" Then
            Exit Sub
        End If
        ds = New DataSet
        sAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(proc_name, GestionaleSempliceDataModels.CurrentSession.DbConnection)

        sAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

        ' The page number lives only in the lbl_npage label text; 50 is the page size and must
        ' match the divisor used for the page count below.
        sAdapter.SelectCommand.Parameters.AddWithValue("@intPage", Val(lbl_npage.Text))
        sAdapter.SelectCommand.Parameters.AddWithValue("@intPageSize", 50)
        ' For example, the Tag "Nome|DESC" is sent as "Nome DESC".
        sAdapter.SelectCommand.Parameters.AddWithValue("@OrderBY", Utility.TryParse(orderBy, "").Replace("|", " "))

        sAdapter.SelectCommand.Parameters.AddWithValue("@CercaPer", cbo_CercaPer.SelectedValue.ToString)
        ' Single quotes are doubled before the value goes to the procedure.
        sAdapter.SelectCommand.Parameters.AddWithValue("@CercaValore", txtCerca.Text.Trim.Replace("'", "''"))
        sAdapter.SelectCommand.Parameters.AddWithValue("@idTipoAzione", IDTipoAzione)

        sAdapter.Fill(ds)

        dgLista.Rows.Clear()

        If ds IsNot Nothing Then
            If ds.Tables.Count > 0 Then
                For Each dtrow As DataRow In ds.Tables(0).Rows
                    Dim objrow As DataGridViewRow = New DataGridViewRow
                    Dim currId As Long = 0
                    ' Cells are filled in the column order set by InitGriglia, using tmpIndex as a
                    ' running position.
                    objrow.CreateCells(dgLista)

                    Dim tmpIndex As Integer = 0
                    If rdbCLienti.Checked = True Then
                        objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("idCliente"), "")
                    ElseIf rdbFornitori.Checked = True Then
                        objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("idFornitore"), "")
                    End If
                    currId = objrow.Cells(tmpIndex).Value

                    tmpIndex += 1
                    ' Rows whose id and type match an entry in listaselezionati are ticked again,
                    ' which keeps ticks visible when moving between pages. With an empty list the
                    ' tick cell is left unset.
                    If listaselezionati.Count > 0 Then
                        If listaselezionati.FindIndex(Function(p) (p.IdDest = currId) And (p.IsCliente = rdbCLienti.Checked)) > -1 Then
                            objrow.Cells(tmpIndex).Value = 1
                        Else
                            objrow.Cells(tmpIndex).Value = 0
                        End If
                    End If
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("Cognome"), "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("Nome"), "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("RagioneSociale"), "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("piva"), "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("cf"), "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("tel"), "")
                    tmpIndex += 1
                    ' Slashes and backslashes are removed from the mobile number before it is
                    ' shown and later copied into a selected recipient.
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("celRiferimento"), "").Replace("/", "").Replace("\", "")
                    tmpIndex += 1
                    objrow.Cells(tmpIndex).Value = Utility.TryParse(dtrow("Email"), "")

                    dgLista.Rows.Add(objrow)
                Next
            End If
        End If

        rowTot = 0
        Try
            ' The total hit count comes from the first row. With no rows, Rows(0) throws and the
            ' page count falls back to 0. Example: 120 hits gives Ceiling(2.4) = 3 pages.
            rowTot = CInt(Val(ds.Tables(0).Rows(0)("intTotalHits")))
            lbl_totpage.Text = Math.Ceiling(rowTot / 50)
        Catch ex As Exception
            lbl_totpage.Text = 0
        End Try

        ' Prev is disabled on page 1 and Next is enabled only below the last page, so the paging
        ' buttons never go out of range.
        Btn_PagePrev.Enabled = IIf(Val(lbl_npage.Text) = 1, False, True)
        Btn_PageNext.Enabled = IIf(Val(lbl_npage.Text) < Val(lbl_totpage.Text), True, False)

        dgLista.ClearSelection()

        If dgLista.Rows.Count = 0 Then

            txtCerca.BackColor = Color.LightCoral
            lblFiltro.Text = "Nessun risultato"

        Else

            txtCerca.BackColor = Color.LightGreen

            ' The count shown is the total across all pages, not the rows on this page; 1 gives
            ' the singular label.
            Select Case rowTot
                Case 1
                    lblFiltro.Text = rowTot & " risultato"

                Case Else

                    lblFiltro.Text = rowTot & " risultati"

            End Select

        End If

    End Sub

    Private Sub Btn_PagePrev_Click(sender As Object, e As EventArgs) Handles Btn_PagePrev.Click
        ' The label text is converted to a number, decremented and written back before reloading.
        lbl_npage.Text = Val(lbl_npage.Text - 1)
        LoadGriglia()
    End Sub
    Private Sub Btn_PageNext_Click(sender As Object, e As EventArgs) Handles Btn_PageNext.Click
        lbl_npage.Text = Val(lbl_npage.Text + 1)
        LoadGriglia()
    End Sub

    ''' <summary>
    ''' A click on any cell of a row toggles that row's tick; header clicks (RowIndex -1) are
    ''' ignored here.
    ''' </summary>
    Private Sub dgLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLista.CellClick
        Try
            If e.RowIndex = -1 Then
                Exit Sub
            End If

            If dgLista.Rows(e.RowIndex).Cells(1).Value = 0 Then
                dgLista.Rows(e.RowIndex).Cells(1).Value = 1
                ' The new recipient is built from cells 0 to 9 in InitGriglia's column order,
                ' tagged with the currently selected contact type.
                listaselezionati.Add(New ClsDestinatariAzione With {.IdDest = dgLista.Rows(e.RowIndex).Cells(0).Value,
                                                                                    .IsCliente = rdbCLienti.Checked,
                                                                                    .Cognome = dgLista.Rows(e.RowIndex).Cells(2).Value,
                                                                                    .Nome = dgLista.Rows(e.RowIndex).Cells(3).Value,
                                                                                    .RagSoc = dgLista.Rows(e.RowIndex).Cells(4).Value,
                                                                                    .Piva = dgLista.Rows(e.RowIndex).Cells(5).Value,
                                                                                    .CF = dgLista.Rows(e.RowIndex).Cells(6).Value,
                                                                                    .Telefono = dgLista.Rows(e.RowIndex).Cells(7).Value,
                                                                                    .Cellulare = dgLista.Rows(e.RowIndex).Cells(8).Value,
                                                                                    .Email = dgLista.Rows(e.RowIndex).Cells(9).Value})
            Else
                dgLista.Rows(e.RowIndex).Cells(1).Value = 0
                ' The entry removed is the one matching both the row id and the current
                ' customer/supplier type.
                listaselezionati.RemoveAt(listaselezionati.FindIndex(Function(p) (p.IdDest = dgLista.Rows(e.RowIndex).Cells(0).Value) And (p.IsCliente = rdbCLienti.Checked)))
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Columns with an empty Tag (id and tick box) are not sortable. The Tag's current direction is
    ''' applied first and then flipped, so repeated clicks alternate. Example: the first click on
    ''' Nome sorts "Nome ASC" and leaves "Nome|DESC" for the next click. The current page number is
    ''' kept.
    ''' </summary>
    Private Sub dgLista_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgLista.ColumnHeaderMouseClick
        Try
            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "") = "" Then
                Exit Sub
            End If
            orderBy = dgLista.Columns(e.ColumnIndex).Tag.ToString()
            LoadGriglia()

            If Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|DESC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|DESC", "|ASC")
            ElseIf Utility.TryParse(dgLista.Columns(e.ColumnIndex).Tag, "").IndexOf("|ASC") > -1 Then
                dgLista.Columns(e.ColumnIndex).Tag = dgLista.Columns(e.ColumnIndex).Tag.ToString.Replace("|ASC", "|DESC")
            End If


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


    Private Sub lklSeleziona_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklSeleziona.LinkClicked
        Try
            ' Works only on the rows of the current page. The FindIndex check keeps a recipient
            ' already present from being added twice.
            For Each row In dgLista.Rows
                row.Cells(1).value = 1
                If listaselezionati.FindIndex(Function(p) (p.IdDest = row.Cells(0).Value) And (p.IsCliente = rdbCLienti.Checked)) < 0 Then
                    listaselezionati.Add(New ClsDestinatariAzione With {.IdDest = row.Cells(0).Value,
                                                                                    .IsCliente = rdbCLienti.Checked,
                                                                                    .Cognome = row.Cells(2).Value,
                                                                                    .Nome = row.Cells(3).Value,
                                                                                    .RagSoc = row.Cells(4).Value,
                                                                                    .Piva = row.Cells(5).Value,
                                                                                    .CF = row.Cells(6).Value,
                                                                                    .Telefono = row.Cells(7).Value,
                                                                                    .Cellulare = row.Cells(8).Value,
                                                                                    .Email = row.Cells(9).Value})
                End If

            Next
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub lklDeseleziona_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklDeseleziona.LinkClicked
        Try
            ' Unticks the current page only; ticks on other pages stay in listaselezionati.
            For Each row In dgLista.Rows
                row.Cells(1).value = 0
                Dim indice As Integer = listaselezionati.FindIndex(Function(p) (p.IdDest = row.Cells(0).Value) And (p.IsCliente = rdbCLienti.Checked))
                If indice > -1 Then
                    listaselezionati.RemoveAt(indice)
                End If

            Next
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' Removes only the current page's rows from listaselezionati, then closes the form.
        lklDeseleziona_LinkClicked(Nothing, Nothing)
        btnEsci_Click(Nothing, Nothing)
    End Sub

    Private Sub btnConferma_Click(sender As Object, e As EventArgs) Handles btnConferma.Click
        Try
            ' If the caller is not an FrmAzioni, DirectCast throws, the error is shown and the
            ' form stays open.
            DirectCast(_formCalled, FrmAzioni).ValorizzaDestinatari(listaselezionati)
            Me.Close()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub
#End Region

End Class
