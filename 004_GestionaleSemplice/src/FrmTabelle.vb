Imports GestionaleSempliceDataModels
''' <summary>
''' Editor of the small tables named by Utility.Tabella. Grid columns by index: 0 hidden id, 1
''' delete icon, 2 edit icon, 3 Nome, 4 Descrizione (Simbolo for Valute), 5 Tasso, 6 Predefinito;
''' columns 4-6 show only for the tables that have them.
''' </summary>
Public Class FrmTabelle
    ''' <summary>Set by the caller before ShowDialog.</summary>
    Public Property Tabella As Utility.Tabella
    ''' <summary>-1 means add mode; otherwise the grid row index being edited.</summary>
    Private RowEdit As Integer
    ''' <summary>
    ''' The row object being edited, kept beside RowEdit so its index can be found again after the
    ''' rows move.
    ''' </summary>
    Private RowEditRow As DataGridViewRow
    ''' <summary>
    ''' Sorting moves rows, so an index taken before the sort would point at another item; in edit
    ''' mode RowEdit is re-read from the kept row. Example: while editing index 4 of five rows, a
    ''' descending sort puts that row at index 0 and RowEdit becomes 0, so the save and the
    ''' duplicate check still target it.
    ''' </summary>
    Private Sub dgrLista_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrLista.Sorted
        If RowEdit <> -1 AndAlso RowEditRow IsNot Nothing Then RowEdit = RowEditRow.Index
    End Sub
    ''' <summary>
    ''' Built in the constructor and wired only as the form's CancelButton.
    ''' </summary>
    Private btnEsci As Button

    ''' <summary>
    ''' A double-click on a data row loads it into the edit fields, the same as the edit icon; the
    ''' header row (index -1) is ignored.
    ''' </summary>
    Private Sub dgrLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillDettaglio(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column 1 is the delete icon and column 2 the edit icon; clicks on other columns do nothing.
    ''' Header clicks (row -1) are ignored, so sorting by a header triggers neither action.
    ''' </summary>
    Private Sub dgrLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgrLista.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                ' The key comes from the hidden column 0; a value that cannot be parsed gives 0.
                Dim id As Integer = Utility.TryParse(dgrLista.Rows(e.RowIndex).Cells(0).Value, 0)
                Using db As New GSDataModel
                    ' Find gets the id converted to each entity's key type (Short, Byte or
                    ' Integer), since Entity Framework's Find expects key values of the key's own
                    ' type.
                    Select Case Tabella
                        Case Utility.Tabella.Vettori : db.Vettore.Remove(db.Vettore.Find(id))
                        Case Utility.Tabella.Produttori : db.Produttore.Remove(db.Produttore.Find(id))
                        Case Utility.Tabella.Porto : db.Bas_PortoTrasporto.Remove(db.Bas_PortoTrasporto.Find(CShort(id)))
                        Case Utility.Tabella.IncaricatoTrasporto : db.Bas_IncaricatoTrasporto.Remove(db.Bas_IncaricatoTrasporto.Find(CShort(id)))
                        Case Utility.Tabella.CasualiTrasporto : db.Bas_CausaliTrasporto.Remove(db.Bas_CausaliTrasporto.Find(CShort(id)))
                        Case Utility.Tabella.AspettoBeni : db.Bas_AspettoBeni.Remove(db.Bas_AspettoBeni.Find(CShort(id)))
                        Case Utility.Tabella.Valute : db.Bas_Valute.Remove(db.Bas_Valute.Find(CByte(id)))
                        Case Utility.Tabella.UnitaMisura : db.Misura.Remove(db.Misura.Find(CShort(id)))
                        Case Utility.Tabella.TipologiaDDT : db.Bas_TipoDDT.Remove(db.Bas_TipoDDT.Find(CShort(id)))
                        Case Utility.Tabella.MetodiPagamento : db.TipoPagamento.Remove(db.TipoPagamento.Find(id))
                        Case Utility.Tabella.ContoSpese : db.Bas_ContoSpese.Remove(db.Bas_ContoSpese.Find(CShort(id)))
                    End Select
                    ' If the database refuses the delete, SaveChanges raises DbUpdateException,
                    ' handled below, before the grid is touched, so the row stays visible.
                    db.SaveChanges()
                End Using
                ' The grid row and the counter are updated in place instead of reloading from the
                ' database.
                dgrLista.Rows.RemoveAt(e.RowIndex)
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString
                ' RemoveAt shifts the indexes of the rows below, so RowEdit is reset.
                ClearForm()
                ResetListe()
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

    ''' <summary>
    ''' Adds a new item when RowEdit is -1, otherwise updates the row being edited, then reloads the
    ''' grid and goes back to add mode.
    ''' </summary>
    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatori() Then Exit Sub
            ' Id 0 is a new item; the default-flag queries below then exclude no saved row.
            Dim id As Integer = If(RowEdit = -1, 0, Utility.TryParse(dgrLista.Rows(RowEdit).Cells(0).Value, 0))
            Dim nome As String = Utility.TryParse(txtNome.Text, "")
            Dim descrizione As String = Utility.TryParse(txtDescrizione.Text, "")
            Dim pred As Boolean = chkPredefinito.Checked
            Using db As New GSDataModel
                Select Case Tabella
                    Case Utility.Tabella.Vettori
                        ' Add returns the entity it starts tracking, so both branches give v;
                        ' filling its fields makes SaveChanges insert it, while a found entity is
                        ' updated.
                        Dim v = If(id = 0, db.Vettore.Add(New Vettore), db.Vettore.Find(id))
                        v.nome = nome : v.predefinito = pred
                        ' Only one item per table may be the default: when this one is flagged,
                        ' every other flagged row is cleared in the same save. Example: A is the
                        ' default and B is saved with the flag, so A loses it.
                        If pred Then db.Vettore.Where(Function(c) c.predefinito AndAlso c.idVettore <> id).ToList.ForEach(Sub(c) c.predefinito = False)
                    Case Utility.Tabella.Produttori
                        Dim v = If(id = 0, db.Produttore.Add(New Produttore), db.Produttore.Find(id))
                        ' Produttori store only a name and have no default flag.
                        v.nome = nome
                    Case Utility.Tabella.Porto
                        Dim v = If(id = 0, db.Bas_PortoTrasporto.Add(New Bas_PortoTrasporto), db.Bas_PortoTrasporto.Find(CShort(id)))
                        v.DesPorto = nome : v.Predefinito = pred
                        If pred Then db.Bas_PortoTrasporto.Where(Function(c) c.Predefinito AndAlso c.IdPorto <> id).ToList.ForEach(Sub(c) c.Predefinito = False)
                    Case Utility.Tabella.IncaricatoTrasporto
                        Dim v = If(id = 0, db.Bas_IncaricatoTrasporto.Add(New Bas_IncaricatoTrasporto), db.Bas_IncaricatoTrasporto.Find(CShort(id)))
                        v.DesIncTras = nome : v.Predefinito = pred
                        If pred Then db.Bas_IncaricatoTrasporto.Where(Function(c) c.Predefinito AndAlso c.IdIncTras <> id).ToList.ForEach(Sub(c) c.Predefinito = False)
                    Case Utility.Tabella.CasualiTrasporto
                        Dim v = If(id = 0, db.Bas_CausaliTrasporto.Add(New Bas_CausaliTrasporto), db.Bas_CausaliTrasporto.Find(CShort(id)))
                        v.DesCauTras = nome : v.Predefinito = pred
                        If pred Then db.Bas_CausaliTrasporto.Where(Function(c) c.Predefinito AndAlso c.IdCauTras <> id).ToList.ForEach(Sub(c) c.Predefinito = False)
                    Case Utility.Tabella.AspettoBeni
                        Dim v = If(id = 0, db.Bas_AspettoBeni.Add(New Bas_AspettoBeni), db.Bas_AspettoBeni.Find(CShort(id)))
                        v.DesAspBeni = nome : v.Predefinito = pred
                        If pred Then db.Bas_AspettoBeni.Where(Function(c) c.Predefinito AndAlso c.IdApsBeni <> id).ToList.ForEach(Sub(c) c.Predefinito = False)
                    Case Utility.Tabella.Valute
                        Dim v = If(id = 0, db.Bas_Valute.Add(New Bas_Valute), db.Bas_Valute.Find(CByte(id)))
                        ' For Valute the name box feeds Descrizione, the second box Simbolo, and
                        ' Tasso is parsed from its box, falling back to 0.
                        v.Descrizione = nome : v.Simbolo = descrizione : v.Tasso = Utility.tryparseDecimal(txtTasso.Text, 0) : v.FlgPredefinito = pred
                        If pred Then db.Bas_Valute.Where(Function(c) c.FlgPredefinito AndAlso c.IdValuta <> id).ToList.ForEach(Sub(c) c.FlgPredefinito = False)
                    Case Utility.Tabella.UnitaMisura
                        Dim v = If(id = 0, db.Misura.Add(New Misura), db.Misura.Find(CShort(id)))
                        ' The name box feeds the unit's sigla, with no default flag.
                        v.sigla = nome
                    Case Utility.Tabella.TipologiaDDT
                        Dim v = If(id = 0, db.Bas_TipoDDT.Add(New Bas_TipoDDT), db.Bas_TipoDDT.Find(CShort(id)))
                        v.DesTipoDdt = nome : v.Predefinito = pred
                        If pred Then db.Bas_TipoDDT.Where(Function(c) c.Predefinito AndAlso c.IdTipoddt <> id).ToList.ForEach(Sub(c) c.Predefinito = False)
                    Case Utility.Tabella.MetodiPagamento
                        Dim v = If(id = 0, db.TipoPagamento.Add(New TipoPagamento), db.TipoPagamento.Find(id))
                        ' For MetodiPagamento the second box feeds descrizione.
                        v.nome = nome : v.descrizione = descrizione : v.predefinito = pred
                        If pred Then db.TipoPagamento.Where(Function(c) c.predefinito AndAlso c.idTipoPagamento <> id).ToList.ForEach(Sub(c) c.predefinito = False)
                    Case Utility.Tabella.ContoSpese
                        Dim v = If(id = 0, db.Bas_ContoSpese.Add(New Bas_ContoSpese), db.Bas_ContoSpese.Find(CShort(id)))
                        ' Conto Spese stores only the description, with no default flag.
                        v.DesContoSpese = nome
                End Select
                ' One SaveChanges writes the item and every cleared default flag together, so they
                ' are stored as a single transaction.
                db.SaveChanges()
            End Using
            ' LoadLista rebuilds the rows, so ClearForm must follow it to drop the stale RowEdit.
            LoadLista()
            ClearForm()
            ResetListe()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>Clears the repository cache of the table, so the callers' combos reload it.</summary>
    Private Sub ResetListe()
        ' Only the listed tables have a repository cache to clear; for Valute and MetodiPagamento
        ' nothing happens.
        Select Case Tabella
            Case Utility.Tabella.Vettori : RepoVettori.ResetVettori()
            Case Utility.Tabella.Produttori : RepoProduttori.ResetRepoProduttori()
            Case Utility.Tabella.Porto : RepoPortoTrasporto.ResetRepoPortoTrasporto()
            Case Utility.Tabella.IncaricatoTrasporto : RepoIncaricatoTrasporto.ResetRepoIncaricatoTrasporto()
            Case Utility.Tabella.CasualiTrasporto : RepoCausaliTrasporto.ResetRepoCausaliTrasporto()
            Case Utility.Tabella.AspettoBeni : RepoAspettoBeni.ResetRepoAspettoBeni()
            Case Utility.Tabella.UnitaMisura : RepoUnitaMisura.ResetUnita()
            Case Utility.Tabella.TipologiaDDT : RepoTipoDDT.ResetRepoTipoDDT()
            Case Utility.Tabella.ContoSpese : RepoContoSpese.ResetContoSpese()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the form to add mode. RowEditRow is left as it is; the Sorted handler ignores it
    ''' while RowEdit is -1.
    ''' </summary>
    Private Sub ClearForm()
        RowEdit = -1
        txtNome.Text = ""
        txtDescrizione.Text = ""
        txtTasso.Text = ""
        chkPredefinito.Checked = False
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>Title, captions and the fields each table has.</summary>
    Private Sub ImpostaTabella()
        ' Defaults are the "Descrizione" caption, 200 characters, no second field and a visible
        ' default flag; each case below overrides only what differs, so Porto keeps them all.
        Dim titolo As String = "", etichetta As String = "Descrizione", lunghezza As Integer = 200
        Dim descrizione As String = "", predefinito As Boolean = True
        Select Case Tabella
            Case Utility.Tabella.Vettori : titolo = "Vettori" : etichetta = "Nome" : lunghezza = 150
            Case Utility.Tabella.Produttori : titolo = "Produttori" : etichetta = "Nome" : lunghezza = 100 : predefinito = False
            Case Utility.Tabella.Porto : titolo = "Porto"
            Case Utility.Tabella.IncaricatoTrasporto : titolo = "Incaricato Trasporto"
            Case Utility.Tabella.CasualiTrasporto : titolo = "Causali Trasporto"
            Case Utility.Tabella.AspettoBeni : titolo = "Aspetto Beni"
            ' For Valute the second field holds the symbol, up to 10 characters.
            Case Utility.Tabella.Valute : titolo = "Valute" : lunghezza = 100 : descrizione = "Simbolo" : txtDescrizione.MaxLength = 10
            Case Utility.Tabella.UnitaMisura : titolo = "Unità di Misura" : etichetta = "Sigla" : lunghezza = 10 : predefinito = False
            Case Utility.Tabella.TipologiaDDT : titolo = "Tipologia DDT"
            Case Utility.Tabella.MetodiPagamento : titolo = "Metodi di Pagamento" : etichetta = "Nome" : lunghezza = 50 : descrizione = "Descrizione" : txtDescrizione.MaxLength = 255
            Case Utility.Tabella.ContoSpese : titolo = "Conto Spese" : predefinito = False
        End Select
        Me.Text = titolo
        lblNome.Text = etichetta
        txtNome.MaxLength = lunghezza
        lblDescrizione.Text = descrizione
        ' The second field shows only when a case gave it a caption, which only Valute and
        ' MetodiPagamento do.
        lblDescrizione.Visible = descrizione <> ""
        txtDescrizione.Visible = descrizione <> ""
        ' The rate field exists only for Valute.
        lblTasso.Visible = Tabella = Utility.Tabella.Valute
        txtTasso.Visible = Tabella = Utility.Tabella.Valute
        Label2.Visible = predefinito
        chkPredefinito.Visible = predefinito
        ' Grid headers and visible columns follow the same settings as the input fields, addressed
        ' by the fixed indexes that InitGriglia creates.
        dgrLista.Columns(3).HeaderText = etichetta
        dgrLista.Columns(4).HeaderText = descrizione
        dgrLista.Columns(4).Visible = descrizione <> ""
        dgrLista.Columns(5).Visible = txtTasso.Visible
        dgrLista.Columns(6).Visible = predefinito
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from nothing; the order of the Add calls below fixes the column indexes
    ''' that the rest of the form reads and writes.
    ''' </summary>
    Private Sub InitGriglia()
        dgrLista.Rows.Clear()
        dgrLista.Columns.Clear()

        ' Right alignment, used only by the rate column.
        Dim stylenum As New DataGridViewCellStyle
        stylenum.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colonna As New DataGridViewTextBoxColumn
        colonna.HeaderText = "id"
        colonna.Visible = False
        dgrLista.Columns.Add(colonna)

        ' Image columns show the same icon on every row; CellClick tells the two apart only by
        ' column index.
        Dim immagine As New DataGridViewImageColumn
        immagine.Width = 20
        immagine.Image = My.Resources.cancella
        immagine.Description = "Elimina"
        dgrLista.Columns.Add(immagine)

        immagine = New DataGridViewImageColumn
        immagine.Width = 20
        immagine.Image = My.Resources.edit
        immagine.Description = "Modifica"
        dgrLista.Columns.Add(immagine)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Nome"
        colonna.Width = 250
        dgrLista.Columns.Add(colonna)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Descrizione"
        colonna.Width = 150
        dgrLista.Columns.Add(colonna)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Tasso"
        colonna.Width = 80
        colonna.DefaultCellStyle = stylenum
        dgrLista.Columns.Add(colonna)

        colonna = New DataGridViewTextBoxColumn
        colonna.HeaderText = "Predefinito"
        colonna.Width = 80
        dgrLista.Columns.Add(colonna)
    End Sub

    ''' <summary>
    ''' Copies the row's cells into the inputs and switches to edit mode; the row object is kept so
    ''' a later sort can update RowEdit.
    ''' </summary>
    Private Sub fillDettaglio(rowindex As Integer)
        Try
            RowEdit = rowindex
            RowEditRow = dgrLista.Rows(rowindex)
            txtNome.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(3).Value, "")
            txtDescrizione.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(4).Value, "")
            txtTasso.Text = Utility.TryParse(dgrLista.Rows(rowindex).Cells(5).Value, "")
            ' The default cell holds display text, so the box is checked only when it reads
            ' exactly "Si".
            chkPredefinito.Checked = Utility.TryParse(dgrLista.Rows(rowindex).Cells(6).Value, "") = "Si"
            cmdSaveIndirizzi.Text = "Modifica"
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Function DatiObbligatori() As Boolean
        ' Every failed check appends a line to err, so one message lists all the problems instead
        ' of stopping at the first.
        Dim err As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then
            err &= vbNewLine & " - Inserire " & lblNome.Text
        End If
        ' Only Valute requires the second field.
        If Tabella = Utility.Tabella.Valute AndAlso Utility.TryParse(txtDescrizione.Text, "") = "" Then
            err &= vbNewLine & " - Inserire Simbolo"
        End If
        ' Checked against the grid, skipping the row being edited.
        For i As Integer = 0 To dgrLista.Rows.Count - 1
            ' Duplicates are looked for among the grid's rows, not in the database. The row being
            ' edited is skipped: saving row 3 with its own name unchanged reaches i = 3 and is not
            ' counted as a duplicate.
            If Utility.TryParse(dgrLista.Rows(i).Cells(3).Value, "") = Utility.TryParse(txtNome.Text, "") AndAlso RowEdit <> i Then
                err &= vbNewLine & " - " & lblNome.Text & " già presente"
                Exit For
            End If
        Next
        If Not err.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub LoadLista()
        Try
            ' The counter starts at 0, so it still reads 0 when loading fails or there are no
            ' columns yet.
            lbl_numvoci.Text = "0"
            ' Without InitGriglia's columns there is nowhere to put the rows, so nothing is
            ' loaded.
            If dgrLista.Columns.Count = 0 Then Exit Sub
            dgrLista.Rows.Clear()
            Using db As New GSDataModel
                Select Case Tabella
                    Case Utility.Tabella.Vettori
                        ' Each table is sorted by its name field. Tables without a default flag
                        ' pass False, those without a second field pass "", and all but Valute
                        ' pass Nothing as rate so that cell stays empty.
                        db.Vettore.OrderBy(Function(c) c.nome).ToList.ForEach(Sub(c) AggiungiRiga(c.idVettore, c.nome, "", Nothing, c.predefinito))
                    Case Utility.Tabella.Produttori
                        db.Produttore.OrderBy(Function(c) c.nome).ToList.ForEach(Sub(c) AggiungiRiga(c.idProduttore, c.nome, "", Nothing, False))
                    Case Utility.Tabella.Porto
                        db.Bas_PortoTrasporto.OrderBy(Function(c) c.DesPorto).ToList.ForEach(Sub(c) AggiungiRiga(c.IdPorto, c.DesPorto, "", Nothing, c.Predefinito))
                    Case Utility.Tabella.IncaricatoTrasporto
                        db.Bas_IncaricatoTrasporto.OrderBy(Function(c) c.DesIncTras).ToList.ForEach(Sub(c) AggiungiRiga(c.IdIncTras, c.DesIncTras, "", Nothing, c.Predefinito))
                    Case Utility.Tabella.CasualiTrasporto
                        db.Bas_CausaliTrasporto.OrderBy(Function(c) c.DesCauTras).ToList.ForEach(Sub(c) AggiungiRiga(c.IdCauTras, c.DesCauTras, "", Nothing, c.Predefinito))
                    Case Utility.Tabella.AspettoBeni
                        db.Bas_AspettoBeni.OrderBy(Function(c) c.DesAspBeni).ToList.ForEach(Sub(c) AggiungiRiga(c.IdApsBeni, c.DesAspBeni, "", Nothing, c.Predefinito))
                    Case Utility.Tabella.Valute
                        db.Bas_Valute.OrderBy(Function(c) c.Descrizione).ToList.ForEach(Sub(c) AggiungiRiga(c.IdValuta, c.Descrizione, c.Simbolo, c.Tasso, c.FlgPredefinito))
                    Case Utility.Tabella.UnitaMisura
                        db.Misura.OrderBy(Function(c) c.sigla).ToList.ForEach(Sub(c) AggiungiRiga(c.IdMisura, c.sigla, "", Nothing, False))
                    Case Utility.Tabella.TipologiaDDT
                        db.Bas_TipoDDT.OrderBy(Function(c) c.DesTipoDdt).ToList.ForEach(Sub(c) AggiungiRiga(c.IdTipoddt, c.DesTipoDdt, "", Nothing, c.Predefinito))
                    Case Utility.Tabella.MetodiPagamento
                        db.TipoPagamento.OrderBy(Function(c) c.nome).ToList.ForEach(Sub(c) AggiungiRiga(c.idTipoPagamento, c.nome, c.descrizione, Nothing, c.predefinito))
                    Case Utility.Tabella.ContoSpese
                        db.Bas_ContoSpese.OrderBy(Function(c) c.DesContoSpese).ToList.ForEach(Sub(c) AggiungiRiga(c.IdContoSpese, c.DesContoSpese, "", Nothing, False))
                End Select
            End Using
            ' No row is left highlighted after the reload, so nothing looks chosen for editing.
            dgrLista.ClearSelection()
            ' The counter is the number of rows loaded; CellClick decrements it on each delete.
            lbl_numvoci.Text = dgrLista.Rows.Count.ToString
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one grid row with the same cell layout as InitGriglia's columns and appends it.
    ''' </summary>
    Private Sub AggiungiRiga(id As Integer, nome As String, descrizione As String, tasso As Decimal?, predefinito As Boolean)
        Dim row As New DataGridViewRow
        ' CreateCells gives the row one cell per grid column, so the writes by index below find
        ' their cells.
        row.CreateCells(dgrLista)
        row.Cells(0).Value = id
        ' Cells 1 and 2 are the delete and edit icons.
        row.Cells(3).Value = Utility.TryParse(nome, "")
        row.Cells(4).Value = Utility.TryParse(descrizione, "")
        ' A rate is shown through Utility.EuroOut; with no rate the cell holds "".
        row.Cells(5).Value = If(tasso.HasValue, Utility.EuroOut(tasso.Value, "2"), "")
        ' The flag becomes an integer and then display text; fillDettaglio reads that text back
        ' when setting the check box.
        row.Cells(6).Value = Utility.ConvertBitToString(Utility.BoolToInt(predefinito, 0))
        dgrLista.Rows.Add(row)
    End Sub

    Private Sub FrmTabelle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' InitGriglia must run before ImpostaTabella, which sets its columns, and LoadLista.
            InitGriglia()
            ImpostaTabella()
            LoadLista()
            ' ClearForm runs last so the form opens in add mode with the "Aggiungi" caption.
            ClearForm()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves edit mode without touching the grid or the database.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' After InitializeComponent, adds the Esc close and the handlers of the rate box.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Never added to Controls: it is only the CancelButton, so Esc closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
        ' The rate box gets Utility's decimal key filter and its Euro formatting on enter and
        ' leave.
        AddHandler txtTasso.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtTasso.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtTasso.Leave, AddressOf Utility.TextBox_LeaveEuro
    End Sub

End Class
