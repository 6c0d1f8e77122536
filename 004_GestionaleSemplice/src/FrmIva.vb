' Windows form for maintaining the Iva records: a grid lists them, and a detail panel adds a new
' one or edits the selected one. LoadLista fills the grid from the Sel_ListaIva stored procedure
' over the session MySQL connection. Deletes and saves go through a GSDataModel context. RowEdit
' holds the mode: -1 means the panel adds a new record, and any other value is the grid row being
' edited. After every successful delete or save, RepoIva.ResetIva and Utility.RefreshListeIVA are
' called.
Imports GestionaleSempliceDataModels
Public Class FrmIva
    ''' <summary>
    ''' Grid row index being edited, or -1 in add mode; ClearForm resets it and fillDettaglio sets
    ''' it.
    ''' </summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' Row object kept alongside RowEdit so the index can be recovered after the grid is re-sorted.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows, so the stored index is refreshed from the row object. ClearForm
        ' leaves RowEditRow stale, so the RowEdit check stops that stale row from switching add
        ' mode back to edit.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    Private Sub dgrLista_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            ' A RowIndex of -1 is the header row, which has no record.
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    Private Sub dgrLista_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' Column 1 is the delete image column and column 2 the edit image column, both added
            ' in that order by InitGriglia.
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Exit Sub
                Using ctx As New GSDataModel
                    ' The record key comes from hidden column 0, which LoadLista fills with idIva.
                    Dim idIva = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                    Dim iva = (From c In ctx.Iva Where c.idIva = idIva).FirstOrDefault

                    ctx.Entry(iva).State = Entity.EntityState.Deleted
                    ctx.SaveChanges()
                End Using
                ' The grid row is removed and the counter lowered only after SaveChanges succeeds,
                ' because an exception skips these lines.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString()
                ' The panel is cleared so it cannot stay in edit mode on a row index that no
                ' longer exists.
                ClearForm()
                RepoIva.ResetIva()
                Utility.RefreshListeIVA()
            End If
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If

        Catch ex As Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    Private Sub cmdSaveIndirizzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            ' Validation runs first so no context is opened for input that would be refused.
            If Not DatiObbligatori() Then Exit Sub
            Using ctx As New GSDataModel
                ' Stays -1 for a new record, so the default-clearing query below excludes no real
                ' id.
                Dim iditem As Integer = -1
                Dim preditem As Iva
                ' Add mode builds a new entity, and edit mode loads the tracked entity by the id
                ' in the edited grid row. Both paths write detraibile as a fixed 100.
                If RowEdit = -1 Then
                    preditem = New Iva With {
                            .nome = Utility.TryParse(txtNome.Text, ""), .descrizione = Utility.TryParse(txtDescrizione.Text, ""),
                            .Natura = Utility.TryParse(txtNatura.Text, ""), .tasso = Utility.tryparseDecimal(txtTasso.Text, 0),
                            .detraibile = 100, .predefinito = chkPredefinito.Checked, .RiferimentoNormativo = Utility.TryParse(txtRifNormativo.Text, "")
                        }

                    ctx.Iva.Add(preditem)

                Else
                    iditem = Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    Dim iva = (From c In ctx.Iva Where c.idIva = iditem).FirstOrDefault
                    iva.nome = Utility.TryParse(txtNome.Text, "")
                    iva.descrizione = Utility.TryParse(txtDescrizione.Text, "")
                    iva.Natura = Utility.TryParse(txtNatura.Text, "")
                    iva.tasso = Utility.tryparseDecimal(txtTasso.Text, 0)
                    iva.detraibile = 100
                    iva.predefinito = chkPredefinito.Checked
                    iva.RiferimentoNormativo = Utility.TryParse(txtRifNormativo.Text, "")

                End If
                ' Only one record should be the default: the first other record flagged
                ' predefinito is unflagged in the same SaveChanges. Only that first match is
                ' changed.
                If chkPredefinito.Checked Then
                    Dim ivab = (From c In ctx.Iva Where c.idIva <> iditem AndAlso c.predefinito = True).FirstOrDefault
                    If ivab IsNot Nothing Then
                        ivab.predefinito = False
                        ctx.Entry(ivab).State = Entity.EntityState.Modified
                    End If

                End If
                ctx.SaveChanges()
            End Using

            ' The grid is rebuilt from the database so new ids and sort positions are correct, and
            ' then ClearForm returns the panel to add mode.
            LoadLista()
            RepoIva.ResetIva()
            Utility.RefreshListeIVA()
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub

    Private Sub ClearForm()
        RowEdit = -1
        txtDescrizione.Text = ""
        txtNome.Text = ""
        txtNatura.Text = ""
        txtRifNormativo.Text = ""
        txtTasso.Text = ""
        chkPredefinito.Checked = False
        ' The button caption shows the mode; fillDettaglio switches it to "Modifica".
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub


    ''' <summary>
    ''' Defines the column layout that every index in this form relies on. 0 is the hidden id, 1
    ''' delete, 2 edit, 3 Tasso, 4 Nome, 5 Descrizione, 6 Predefinito, 7 Natura and 8 Rif.
    ''' Normativo.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()


        ' This right-aligned style is built but never applied to a column.
        Dim stylepercent As New DataGridViewCellStyle
        stylepercent.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim TxtColumn2 As New DataGridViewTextBoxColumn
        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "id"
        TxtColumn2.Visible = False
        dgrLista.Columns.Add(TxtColumn2)


        Dim colDelete As New DataGridViewImageColumn()
        colDelete.Width = 20
        colDelete.Image = My.Resources.cancella
        colDelete.Description = "Elimina"
        dgrLista.Columns.Add(colDelete)

        colDelete = New DataGridViewImageColumn()
        colDelete.Width = 20
        colDelete.Image = My.Resources.edit
        colDelete.Description = "Modifica"
        dgrLista.Columns.Add(colDelete)

        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Tasso"
        TxtColumn2.Width = 100
        dgrLista.Columns.Add(TxtColumn2)

        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Nome"
        TxtColumn2.Width = 170
        dgrLista.Columns.Add(TxtColumn2)

        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Descrizione"
        TxtColumn2.Width = 150
        dgrLista.Columns.Add(TxtColumn2)


        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Predefinito"
        TxtColumn2.Width = 100
        dgrLista.Columns.Add(TxtColumn2)

        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Natura"
        TxtColumn2.Width = 100
        dgrLista.Columns.Add(TxtColumn2)

        TxtColumn2 = New DataGridViewTextBoxColumn
        TxtColumn2.HeaderText = "Rif. Normativo"
        TxtColumn2.Width = 100
        dgrLista.Columns.Add(TxtColumn2)

    End Sub

    ''' <summary>
    ''' Copies the displayed cell values back into the panel and enters edit mode. It reads the
    ''' grid, not the database, so it shows the values that LoadLista formatted.
    ''' </summary>
    Private Sub fillDettaglio(rowindex As Integer)
        Try
            Me.RowEdit = rowindex
            Me.RowEditRow = dgrLista.Rows(rowindex)
            txtTasso.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            txtDescrizione.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(5).Value, "")
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            ' The checkbox is ticked only when column 6 holds exactly "Si", the text LoadLista is
            ' expected to produce for a true predefinito.
            chkPredefinito.Checked = Utility.TryParse(dgrLista.Rows(rowindex).Cells(6).Value, "") = "Si"
            txtNatura.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(7).Value, "")
            txtRifNormativo.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(8).Value, "")
            cmdSaveIndirizzi.Text = "Modifica"

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Collects every problem into one message, each on a new line, and returns False if there is
    ''' any.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim ris As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then
            ris = ris & vbNewLine & " - Inserire Nome"
        End If
        For i = 0 To dgrLista.Rows.Count - 1
            ' Names are compared with the grid contents, not the database, and the row being
            ' edited is skipped so it can keep its own name. For example, editing row 2 while row
            ' 4 already has the same name reports "Nome già presente".
            If Utility.TryParse(dgrLista.Rows(i).Cells(4).Value, "") = Utility.TryParse(txtNome.Text, "") Then
                If RowEdit <> i Then
                    ris = ris & vbNewLine & " - Nome già presente"
                    Exit For
                End If
            End If
        Next
        If Not ris.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & ris, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"
            ' Without columns the row cells cannot be created, so InitGriglia must run first, as
            ' FrmIva_Load does. In that case the counter stays "0".
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Dim dsGrid As New DataSet
            Dim PDAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter("Sel_ListaIva", CurrentSession.DbConnection)

            PDAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

            PDAdapter.Fill(dsGrid)
            If Not dsGrid Is Nothing Then
                If dsGrid.Tables.Count > 0 Then
                    If dsGrid.Tables(0).Rows.Count Then
                        For Each r As DataRow In dsGrid.Tables(0).Rows
                            Dim rGriglia As New DataGridViewRow
                            rGriglia.CreateCells(dgrLista)
                            Dim pos As Integer = 0
                            rGriglia.Cells(pos).Value = Utility.TryParse(r("idIva"), 0)
                            ' Positions 1 and 2 are the image columns, so the step jumps from the
                            ' id in 0 to Tasso in 3. The following steps of one then fill 4
                            ' through 8.
                            pos = pos + 3
                            ' The rate is shown through EuroOut with "2", and fillDettaglio copies
                            ' this formatted text back into txtTasso.
                            rGriglia.Cells(pos).Value = Utility.EuroOut(Utility.tryparseDecimal(r("Tasso"), 0), "2")
                            pos = pos + 1
                            rGriglia.Cells(pos).Value = Utility.TryParse(r("nome"), "")
                            pos = pos + 1
                            rGriglia.Cells(pos).Value = Utility.TryParse(r("descrizione"), "")
                            pos = pos + 1
                            ' The boolean is turned into an integer and then into display text,
                            ' which fillDettaglio compares with "Si".
                            rGriglia.Cells(pos).Value = Utility.ConvertBitToString(Utility.BoolToInt(Utility.TryParse(r("predefinito"), False), 0))
                            pos = pos + 1
                            rGriglia.Cells(pos).Value = Utility.TryParse(r("Natura"), "")
                            pos = pos + 1
                            rGriglia.Cells(pos).Value = Utility.TryParse(r("RiferimentoNormativo"), "")
                            dgrLista.Rows.Add(rGriglia)
                        Next
                    End If
                End If
            End If
            ' Clearing the selection keeps the first row from looking selected after a reload.
            dgrLista.ClearSelection()
            ' The counter shows the total rows loaded and is later adjusted by the delete handler.
            lbl_numvoci.Text = dgrLista.Rows.Count
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub FrmIva_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            InitGriglia()
            LoadLista()
            ' ClearForm runs last so the form opens in add mode with RowEdit at -1.
            ClearForm()
        Catch ex As Exception

            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub
    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Public Sub New()
        InitializeComponent()
        ' The exit button is created in code and made the CancelButton, so pressing Esc closes the
        ' form through btnEsci_Click.
        Me.btnEsci = New Button
        AddHandler Me.btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = Me.btnEsci
        ' The rate box gets the shared Utility handlers for key presses and for entering and
        ' leaving the field.
        AddHandler txtTasso.KeyPress, New KeyPressEventHandler(AddressOf Utility.TextBox_KeyPressDecimal)
        AddHandler txtTasso.Enter, New EventHandler(AddressOf Utility.TextBox_EnterEuro)
        AddHandler txtTasso.Leave, New EventHandler(AddressOf Utility.TextBox_LeaveEuro)

    End Sub
    Private btnEsci As Button

End Class
