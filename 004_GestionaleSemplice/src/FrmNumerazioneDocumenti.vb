' Provides a maintenance form for document numbering series, each with a name, a document type and
' an active flag. Form_Load builds the grid columns, fills them from a stored procedure, loads the
' document types into the combo and resets the editor, in that order. Clicking the edit icon or
' double-clicking a row copies that row into the editor and sets RowEdit; the save button then
' inserts or updates through the entity context depending on RowEdit. Deleting and editing both
' consult a stored procedure that reports whether documents already use the series, and every save
' or delete also clears the repository's cached numbering list.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Public Class FrmNumerazioneDocumenti

    ''' <summary>
    ''' Index of the grid row being edited, or -1 when the editor is adding a new series; ClearForm
    ''' sets -1 during load, before that it holds the Integer default 0.
    ''' </summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' Reference to the edited row itself, kept so the index can be recovered after the grid is
    ''' re-sorted.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    ''' <summary>
    ''' Document type preselected in the combo whenever ClearForm resets the editor.
    ''' </summary>
    Public IdTipologia As Integer


    Public Sub LoadTipoDocumento()
        Dim st As New Setting("FLGNUMNOTECREDITO")
        ' A setting value that cannot be parsed counts as False and is passed to the list query.
        Dim visualizzaNoteCredito As Boolean = Utility.TryParse(st.getValore, False)
        ' Display and value members are set before DataSource so the binding uses Key as
        ' SelectedValue from the start.
        cboTipoDocumento.DisplayMember = "Value"
        cboTipoDocumento.ValueMember = "Key"
        Dim rip As New RepoTipoDocumento
        cboTipoDocumento.DataSource = rip.ListaUnitaTipoDocumento(visualizzaNoteCredito)
        rip = Nothing

    End Sub

    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        ' Sorting moves rows to new indices, so RowEdit is refreshed from the stored row;
        ' otherwise a later save would read the id from whichever row now sits at the old index.
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub

    Private Sub dgrLista_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrLista_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Return
            ' Column 1 is the delete icon and column 2 the edit icon, as laid out in InitGriglia.
            If e.ColumnIndex = 1 Then
                '1 x eliminazione, 2 x edit, 3 x view e cosi via dipende da come vengono aggiunge le icone
                '------------------------------
                'ELIMINAZIONE DELL'INDIRIZZO
                '------------------------------
                Dim ld As Integer = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                ' Deletion is refused while documents use this series; a failed check also reports
                ' True, so an error blocks deletion as well.
                If CheckIfExistsDocumentiAssociati(ld) Then
                    MessageBox.Show("Impossibile cancellare questa numerazione perchè ci sono dei documenti associati.", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.No Then Exit Sub

                Using ctx As New GSDataModel()
                    Dim voce = ctx.Bas_NumerazioneDocumenti.FirstOrDefault(Function(c) c.IdNumDoc = ld)
                    ctx.Entry(voce).State = Entity.EntityState.Deleted
                    ctx.SaveChanges()
                End Using
                ' The row is removed locally and the count label decremented rather than reloading
                ' the whole list.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                'Ricarico gli elementi in cache
                RepoNumerazioneDocumenti.ResetNumerazioneDocumenti()
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString()
                Call ClearForm()

            End If
            If e.ColumnIndex = 2 Then
                fillDettaglio(e.RowIndex)
            End If

        Catch esq As MySqlException
            MessageBox.Show("Impossibile eliminare la voce!", projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatori() Then Exit Sub
            Using ctx As New GSDataModel
                ' RowEdit = -1 means add mode; any other value is the grid row whose hidden id
                ' column identifies the record to update.
                If RowEdit = -1 Then
                    '----------------
                    'NUOVO INDIRIZZO
                    '----------------
                    Dim grp As New Bas_NumerazioneDocumenti
                    With grp
                        .NameNumDoc = Utility.TryParse(txtNome.Text, "")
                        .FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
                        ' The combo value is stored as a byte, defaulting to 0 when it cannot be
                        ' parsed.
                        .IdTipoDoc = Utility.TryParseByte(cboTipoDocumento.SelectedValue, 0)
                    End With

                    ctx.Bas_NumerazioneDocumenti.Add(grp)
                Else
                    '------------------
                    'MODIFICA INDIRIZZO
                    '------------------
                    Dim ld As Integer = Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0)
                    Dim voce = ctx.Bas_NumerazioneDocumenti.FirstOrDefault(Function(c) c.IdNumDoc = ld)

                    voce.NameNumDoc = Utility.TryParse(txtNome.Text, "")
                    voce.FlgAttivo = Utility.BoolToByte(chkAttivo.Checked, 0)
                    voce.IdTipoDoc = Utility.TryParseByte(cboTipoDocumento.SelectedValue, 0)


                End If
                ctx.SaveChanges()
            End Using
            ' The grid is rebuilt after saving, so old row indices are invalid and ClearForm must
            ' follow to reset RowEdit to -1.
            Call LoadLista()
            'Ricarico gli elementi in cache
            RepoNumerazioneDocumenti.ResetNumerazioneDocumenti()

            Call ClearForm()


        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the editor to add mode: empty name, active checked, fields unlocked and the combo
    ''' set to IdTipologia.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        chkAttivo.Checked = True
        cboTipoDocumento.Enabled = True
        txtNome.ReadOnly = False
        Utility.SetDropDownValuePair(cboTipoDocumento, IdTipologia)
        cmdSaveIndirizzi.Text = "Aggiungi"

    End Sub

    ''' <summary>
    ''' Column layout is fixed and other methods read cells by position: 0 hidden id, 1 delete icon,
    ''' 2 edit icon, 3 name, 4 type description, 5 active text, 6 hidden type id.
    ''' </summary>
    Private Sub InitGriglia()
        'si crea la griglia in dinamico
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        Dim styleNeg As New DataGridViewCellStyle
        styleNeg.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim c As New DataGridViewTextBoxColumn
        c = New DataGridViewTextBoxColumn
        c.HeaderText = "id"
        c.Visible = False
        dgrLista.Columns.Add(c)

        Dim i As New DataGridViewImageColumn
        i.Width = 20
        i.Image = My.Resources.cancella
        i.Description = "Elimina"
        dgrLista.Columns.Add(i)
        i = New DataGridViewImageColumn
        i.Width = 20
        i.Image = My.Resources.edit
        i.Description = "Modifica"
        dgrLista.Columns.Add(i)


        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Numerazione"
        c.Width = 100
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Tipo Documento"
        c.Width = 250
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "Attivo"
        c.Width = 100
        dgrLista.Columns.Add(c)

        c = New DataGridViewTextBoxColumn
        c.HeaderText = "idtipodoc"
        c.Visible = False
        dgrLista.Columns.Add(c)

    End Sub
    Private Sub fillDettaglio(ByVal rowindex As Integer)
        Try
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            ' The checkbox is checked only when the cell text equals "Si"; a Nothing value in this
            ' cell would throw and be reported by the handler below.
            chkAttivo.Checked = If(dgrLista.Rows(rowindex).Cells(5).Value.ToString = "Si", True, False)
            Utility.SetDropDownValuePair(cboTipoDocumento, Utility.TryParse(dgrLista.Rows(rowindex).Cells(6).Value, 0))

            ' When documents already use this series the name and type are locked, leaving only
            ' the active flag editable.
            If CheckIfExistsDocumentiAssociati(Utility.TryParse(dgrLista.Rows(rowindex).Cells(0).Value, 0)) Then
                cboTipoDocumento.Enabled = False
                txtNome.ReadOnly = True
            Else
                cboTipoDocumento.Enabled = True
                txtNome.ReadOnly = False
            End If

            cmdSaveIndirizzi.Text = "Modifica"

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every failed rule into one message and returns False if any failed; name and type
    ''' are required.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim msg As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then msg &= vbNewLine & " - Inserire Codice"
        If Utility.TryParse(cboTipoDocumento.SelectedValue, 0) = 0 Then msg &= vbNewLine & " - Selezionare tipo documento"
        ' Rejects a name already used with the same document type, skipping the row being edited:
        ' editing row 2 named "A" with type 5 does not clash with itself, but a new entry "A" with
        ' type 5 clashes with row 2.
        For i = 0 To dgrLista.Rows.Count - 1
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(txtNome.Text, "") AndAlso Utility.TryParse(dgrLista.Rows(i).Cells(6).Value, 0) = Utility.TryParse(cboTipoDocumento.SelectedValue, 0) AndAlso RowEdit <> i Then
                msg &= vbNewLine & " - Codice già presente per il Tipo documento selezionato"
                Exit For
            End If
        Next
        If Not msg.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & msg, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Function CheckIfExistsDocumentiAssociati(ByVal IdnumDoc As Integer) As Boolean
        Try
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_CheckExistsDocAssociato", CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.SelectCommand.Parameters.AddWithValue("@IdNumDoc", IdnumDoc)
            adp.Fill(ds)

            ' Any returned row means at least one associated document exists.
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                Return ds.Tables(0).Rows.Count > 0
            Else
                Return False
            End If
        Catch ex As Exception
            Utility.mostraErrore(ex)
            ' On error the series is treated as in use, which prevents deletion and locks editing.
            Return True
        End Try
    End Function
    Private Sub LoadLista()
        Try
            lbl_numvoci.Text = "0"
            ' Without columns from InitGriglia there are no cells to fill, so the list stays empty
            ' and the count stays "0".
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Dim ds As New DataSet
            Dim adp As New MySqlDataAdapter("Sel_ListaNumerazioneDocumenti", CurrentSession.DbConnection)
            adp.SelectCommand.CommandType = CommandType.StoredProcedure
            adp.Fill(ds)

            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim dr As DataRow
                    For Each dr In ds.Tables(0).Rows
                        Dim row As New DataGridViewRow
                        row.CreateCells(dgrLista)

                        Dim i As Integer = 0
                        'Aggiungo l'id 
                        row.Cells(i).Value = Utility.TryParse(dr("idnumdoc"), 0)
                        ' Skips the two icon columns, 1 and 2, so the name lands in column 3.
                        i += 3
                        row.Cells(i).Value = Utility.TryParse(dr("namenumdoc"), "")
                        i += 1
                        row.Cells(i).Value = Utility.TryParse(dr("DesTipoDoc"), "")
                        i += 1
                        ' The numeric flag is converted to the display text that fillDettaglio
                        ' later compares against "Si".
                        row.Cells(i).Value = Utility.ConvertBitToString(CShort(Utility.TryParse(dr("FlgAttivo"), 0)))
                        i += 1
                        row.Cells(i).Value = Utility.TryParse(dr("idTipoDoc"), 0)
                        dgrLista.Rows.Add(row)

                    Next
                End If
            End If
            dgrLista.ClearSelection()
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: columns must exist before LoadLista, and the combo must be filled before
    ''' ClearForm selects IdTipologia.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitGriglia()
            Call LoadLista()
            Call LoadTipoDocumento()
            Call ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Call ClearForm()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione
        InitializeComponent()
        ' The exit button is created in code and registered as CancelButton, so pressing Esc runs
        ' btnEsci_Click and closes the form.
        btnEsci = New System.Windows.Forms.Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
End Class
