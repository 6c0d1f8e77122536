' Maintains a list of expense entries: a grid filled from a stored procedure, a detail panel used
' both to add and to edit, and image columns for edit and delete. Form_Load builds the columns,
' fills the rows, binds the VAT combo and resets the panel. Choosing a row copies it into the
' panel and sets RowEdit. Saving then inserts or updates through an Entity Framework context,
' reloads the grid and resets. RowEdit is the shared mode flag, -1 meaning insert, and every
' method reads grid cells by the fixed positions set in InitGriglia.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels


Public Class FrmSpese
#Region "Variabili"
    ''' <summary>
    ''' Index of the grid row being edited, or -1 when the panel adds a new entry.
    ''' </summary>
    Dim RowEdit As Integer
    ''' <summary>
    ''' The edited row object itself, kept so its index can be recovered after the grid is
    ''' re-sorted.
    ''' </summary>
    Dim RowEditRow As DataGridViewRow
    ''' <summary>
    ''' Sorting moves rows, so the stored index is re-read from the row object; otherwise saving and
    ''' the duplicate check would use whatever row now sits at the old position.
    ''' </summary>
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    ''' <summary>
    ''' Never placed on the form; it exists only as the CancelButton, so pressing Escape closes the
    ''' form.
    ''' </summary>
    Private btnEsci As Button
#End Region
#Region "Property"
    Public IdTipologia As Integer
#End Region

#Region "Function-Sub"

    ''' <summary>
    ''' The combo shows each entry's Value and returns its Key as SelectedValue, which save and
    ''' validation later read as the VAT id.
    ''' </summary>
    Sub LoadIva()
        cboIva.DisplayMember = "Value"
        cboIva.ValueMember = "Key"
        With New RepoIva
            cboIva.DataSource = .ListaIvaID
        End With
    End Sub

    Private Sub dgrLista_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column 1 is the delete image and column 2 the edit image, per InitGriglia.
    ''' </summary>
    Private Sub dgrLista_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = 1 Then

                ' The id comes from hidden column 0; an unreadable value becomes 0.
                Dim Idspese As Integer = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                Using Context As New GSDataModel
                    ' Deletion is refused while any Ordine row still references this expense.
                    If Context.Ordine.FirstOrDefault(Function(c) c.IdSpese = Idspese) IsNot Nothing Then
                        MessageBox.Show("Impossibile cancellare questa spesa perchè ci sono dei documenti associati.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Exit Sub
                    Dim TipoPagamento = Context.Bas_Spese.FirstOrDefault(Function(c) c.IdSpese = Idspese)
                    ' Marking the loaded entity as Deleted makes SaveChanges issue the delete.
                    Context.Entry(TipoPagamento).State = Entity.EntityState.Deleted
                    Context.SaveChanges()

                End Using
                ' The row is removed locally instead of reloading, so the count label is
                ' decremented by hand to stay in step.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                RepoSpese.ResetRepoSpese()
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ' Resetting returns to insert mode, since RowEdit could otherwise point at a row
                ' that has just shifted.
                ClearForm()
            End If
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If
        Catch sqlex As MySqlException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub cmdSaveIndirizzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatori() Then Exit Sub
            Using Repository As New GSDataModel
                ' RowEdit decides the mode: -1 creates a new entity, any other value loads the
                ' existing one by the id in that row's hidden column.
                If RowEdit = -1 Then
                    Dim Spesa As New Bas_Spese
                    Spesa.DesSpese = Utility.TryParse(txtNome.Text, "")
                    Spesa.Importo = Utility.tryparseDecimal(txtImporto.Text, 0)
                    Spesa.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
                    Spesa.IdIva = Utility.TryParseByte(cboIva.SelectedValue, 0)
                    Repository.Bas_Spese.Add(Spesa)
                Else

                    Dim Idspese As Integer = Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    ' If no record matches, Spesa is Nothing and the assignments below throw,
                    ' which the outer handler reports.
                    Dim Spesa = Repository.Bas_Spese.FirstOrDefault(Function(c) c.IdSpese = Idspese)

                    Spesa.Importo = Utility.tryparseDecimal(txtImporto.Text, 0)
                    Spesa.DesSpese = Utility.TryParse(txtNome.Text, "")
                    Spesa.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
                    Spesa.IdIva = Utility.TryParseByte(cboIva.SelectedValue, 0)

                End If
                Repository.SaveChanges()
            End Using
            ' A full reload, rather than editing the grid row, lets a new entry show the id the
            ' database assigned.
            LoadLista()
            RepoSpese.ResetRepoSpese()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the panel back into insert mode with empty fields, active checked and VAT set to 0.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        txtImporto.Text = ""
        chkAttivo.Checked = True
        Utility.SetDropDownValuePair(cboIva, 0)

        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub


    ''' <summary>
    ''' Column order is fixed: 0 hidden id, 1 delete, 2 edit, 3 description, 4 amount, 5 VAT name, 6
    ''' active, 7 hidden VAT id; LoadLista, fillDettaglio and DatiObbligatori all index by these
    ''' positions.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()
        Dim StyleCenter As New DataGridViewCellStyle
        StyleCenter.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim c As New DataGridViewTextBoxColumn
        c = New DataGridViewTextBoxColumn
        c.HeaderText = "id"
        c.Visible = False
        dgrLista.Columns.Add(c)

        Dim C_ELIMINA As New DataGridViewImageColumn
        C_ELIMINA.Width = 20
        C_ELIMINA.Image = My.Resources.cancella()
        C_ELIMINA.Description = "Elimina"
        dgrLista.Columns.Add(C_ELIMINA)

        Dim C_EDIT As New DataGridViewImageColumn
        C_EDIT.Width = 20
        C_EDIT.Image = My.Resources.edit()
        C_EDIT.Description = "Modifica"
        dgrLista.Columns.Add(C_EDIT)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Descrizione"
        c.Width = 230
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Importo"
        c.Width = 100
        c.DefaultCellStyle = StyleCenter
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Iva"
        c.Width = 100
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Attivo"
        c.Width = 100
        dgrLista.Columns.Add(c)


        c = New DataGridViewTextBoxColumn
        c.HeaderText = "idIva"
        c.Visible = False
        dgrLista.Columns.Add(c)

    End Sub

    ''' <summary>
    ''' Copies the grid row into the panel and switches the button to edit mode; the amount is
    ''' copied as the formatted text shown in the grid.
    ''' </summary>
    Private Sub fillDettaglio(ByVal rowindex As Integer)
        Try
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            txtImporto.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            ' The active cell holds the text from ConvertBitToString, so only "Si" checks the box;
            ' an empty cell makes ToString throw, which is reported.
            chkAttivo.Checked = dgrLista.Rows(rowindex).Cells(6).Value.ToString() = "Si"
            ' The VAT choice comes from hidden column 7, not from the displayed name.
            Utility.SetDropDownValuePair(cboIva, Utility.TryParse(dgrLista.Rows(rowindex).Cells(7).Value, 0))

            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects one line per failed check and shows them all together, so the user sees every
    ''' problem at once.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim MSG As String = ""

        If Utility.TryParse(txtNome.Text, "") = "" Then MSG &= Chr(13) & Chr(10) & " - Inserire Descrizione"
        ' An amount of zero, or text that does not parse, is treated as missing.
        If Utility.tryparseDecimal(txtImporto.Text, 0) = 0 Then MSG &= Chr(13) & Chr(10) & " - Importo"
        ' With nothing selected the default -1 is returned and the VAT is reported as missing.
        If Utility.TryParse(cboIva.SelectedValue, -1) = -1 Then MSG &= Chr(13) & Chr(10) & " - Selezionare Iva"

        ' Descriptions must be unique across the grid. For example, editing row 2 and keeping its
        ' own name matches only at i = 2, which equals RowEdit and is skipped, so no message is
        ' added.
        For i = 0 To dgrLista.Rows.Count - 1
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(txtNome.Text, "") Then
                If i = RowEdit Then

                Else
                    MSG &= Chr(13) & Chr(10) & " - Descrizione già presente "
                    Exit For
                End If
            End If
        Next

        If Not MSG.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & MSG, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Function CheckIfExistsDocumentiAssociati(ByVal IdnumDoc As Integer) As Boolean
        Try
            Dim ds As New DataSet
            Dim da As New MySqlDataAdapter("Sel_CheckExistsDocAssociato", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.SelectCommand.Parameters.AddWithValue("@IdNumDoc", IdnumDoc)
            da.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                Return ds.Tables(0).Rows.Count > 0
            Else
                Return False
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Function

    ''' <summary>
    ''' Stops with a count of 0 when the columns have not been built, so InitGriglia must run first.
    ''' </summary>
    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"
            If dgrLista.Columns.Count = 0 Then Exit Sub

            dgrLista.Rows.Clear()

            Dim ds As New DataSet
            Dim da As New MySqlDataAdapter("Sel_ListaSpese", CurrentSession.DbConnection)
            da.SelectCommand.CommandType = CommandType.StoredProcedure
            da.Fill(ds)
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim c As New DataGridViewRow
                    c.CreateCells(dgrLista)
                    ' The index jumps from 0 to 3 to skip the two image columns, which keep the
                    ' images set on their columns.
                    Dim i As Integer = 0
                    c.Cells(i).Value = Utility.TryParse(dr("idspese"), 0)
                    i += 3
                    c.Cells(i).Value = Utility.TryParse(dr("DesSpese"), "")
                    i += 1
                    ' The amount is stored already formatted by EuroOut, so the grid holds display
                    ' text rather than a number.
                    c.Cells(i).Value = Utility.EuroOut(Utility.tryparseDecimal(dr("Importo"), 0), "2")
                    i += 1
                    c.Cells(i).Value = Utility.TryParse(dr("NomeIVA"), "")
                    i += 1
                    c.Cells(i).Value = Utility.ConvertBitToString(Utility.TryParse(dr("FlgAttivo"), 0))
                    i += 1
                    c.Cells(i).Value = Utility.TryParse(dr("idIva"), 0)

                    dgrLista.Rows.Add(c)
                Next
            End If
            ' Clearing the selection leaves no row looking selected after the reload.
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub


    ''' <summary>
    ''' The amount box gets decimal-only typing plus euro formatting on enter and leave; the grid
    ''' columns are built before the rows are loaded, as LoadLista requires.
    ''' </summary>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            AddHandler txtImporto.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
            AddHandler txtImporto.Enter, AddressOf Utility.TextBox_EnterEuro
            AddHandler txtImporto.Leave, AddressOf Utility.TextBox_LeaveEuro


            InitGriglia()
            LoadLista()

            LoadIva()

            ClearForm()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

#End Region

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates the hidden exit button and wires it as CancelButton after the designer controls
    ''' exist.
    ''' </summary>
    Sub New()

        InitializeComponent()
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub
End Class
