Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels
''' <summary>
''' Print layouts (Bas_LayoutStampa) of each document type, which FrmStampa offers, and their
''' elements (Dat_LayoutStampa), which StampaDocumentiDaLayout draws: each element places one
''' IdModulo at PosX/PosY with its size, fonts and alignment.
''' </summary>
Public Class FrmGestioneLayout
    ''' <summary>The layout shown; 0 while it is not saved yet.</summary>
    Private IdLayout As Short
    ''' <summary>The grid's elements; IdLayoutStampa 0 marks the ones not saved yet.</summary>
    Private elementi As ComponentModel.BindingList(Of Dat_LayoutStampa)
    ''' <summary>Saved elements removed from the grid, deleted on save.</summary>
    Private eliminati As New List(Of Integer)
    Private btnEsci As Button

    ''' <summary>
    ''' ListaUnitaTipoDocumento(True) starts with a blank entry. LoadLayouts reads the selected type
    ''' from this combo, so it must be filled first.
    ''' </summary>
    Private Sub LoadTipoDocumento()
        cboTipoDocumento.DisplayMember = "Value"
        cboTipoDocumento.ValueMember = "Key"
        Dim rip As New RepoTipoDocumento
        Dim lista = rip.ListaUnitaTipoDocumento(True)
        ' A layout always belongs to a type, so the blank entry is dropped.
        lista.RemoveAt(0)
        cboTipoDocumento.DataSource = lista
        rip = Nothing
    End Sub

    ''' <summary>
    ''' Subtypes are keyed by IdSTFattura and sorted by it, and Salva stores key 0 as a null
    ''' IdTipoFattura.
    ''' </summary>
    Private Sub LoadSottoTipi()
        cboSottoTipo.DisplayMember = "Value"
        cboSottoTipo.ValueMember = "Key"
        Using db As New GSDataModel
            Dim lista = db.Bas_SottoTipoFattura.OrderBy(Function(c) c.IdSTFattura).ToList.
                Select(Function(c) New KeyValuePair With {.Key = c.IdSTFattura, .Value = c.DesSTFattura}).ToList
            ' Blank: the layout serves every subtype.
            lista.Insert(0, New KeyValuePair With {.Key = 0, .Value = ""})
            cboSottoTipo.DataSource = lista
        End Using
    End Sub

    ''' <summary>
    ''' Lists the layouts of the chosen type and shows idSel, else the default one, else the
    ''' first; with none, an empty new layout.
    ''' </summary>
    Private Sub LoadLayouts(idSel As Short)
        ' A type that cannot be read gives 0, so no layouts match and an empty new layout is
        ' shown.
        Dim tipo As Byte = Utility.TryParseByte(cboTipoDocumento.SelectedValue, 0)
        cboLayout.DisplayMember = "Value"
        cboLayout.ValueMember = "Key"
        Using db As New GSDataModel
            Dim layouts = db.Bas_LayoutStampa.Where(Function(c) c.IdTipoDoc = tipo).OrderBy(Function(c) c.Nome).ToList
            ' FirstOrDefault gives 0 when the type has no default layout, and the first layout by
            ' name is then taken below.
            If idSel = 0 Then idSel = layouts.Where(Function(c) c.flgPredefinito).Select(Function(c) c.IdLayout).FirstOrDefault
            cboLayout.DataSource = layouts.Select(Function(c) New KeyValuePair With {.Key = c.IdLayout, .Value = c.Nome}).ToList
        End Using
        Utility.SetDropDownValuePair(cboLayout, idSel)
        ' SetDropDownValuePair leaves no selection when idSel is not among the items. With no
        ' layouts at all, SelectedValue is Nothing and CaricaLayout(0) shows a new, empty layout.
        If cboLayout.SelectedIndex = -1 AndAlso cboLayout.Items.Count > 0 Then cboLayout.SelectedIndex = 0
        CaricaLayout(Utility.TryParse(cboLayout.SelectedValue, CShort(0)))
    End Sub

    ''' <summary>
    ''' Every field is reset first so that id 0 gives a blank layout. Pending deletions are cleared
    ''' because they belonged to the previously shown layout.
    ''' </summary>
    Private Sub CaricaLayout(id As Short)
        IdLayout = id
        eliminati.Clear()
        txtNome.Text = ""
        txtNote.Text = ""
        chkPredefinito.Checked = False
        Utility.SetDropDownValuePair(cboSottoTipo, 0)
        Dim lista As New List(Of Dat_LayoutStampa)
        If id <> 0 Then
            Using db As New GSDataModel
                ' Plain objects, so they can be attached again on save.
                db.Configuration.ProxyCreationEnabled = False
                Dim layout = db.Bas_LayoutStampa.Find(id)
                txtNome.Text = Utility.TryParse(layout.Nome, "")
                txtNote.Text = Utility.TryParse(layout.Note, "")
                chkPredefinito.Checked = layout.flgPredefinito
                Utility.SetDropDownValuePair(cboSottoTipo, Utility.TryParse(layout.IdTipoFattura, 0))
                ' AsNoTracking returns detached elements, so grid edits change only these objects
                ' until Salva attaches them.
                lista = db.Dat_LayoutStampa.AsNoTracking.Where(Function(c) c.IdLayout = id).
                    OrderBy(Function(c) c.IdModulo).ThenBy(Function(c) c.IdLayoutStampa).ToList
            End Using
        End If
        ' The BindingList lets grid rows added or removed here reach the collection that Salva
        ' reads.
        elementi = New ComponentModel.BindingList(Of Dat_LayoutStampa)(lista)
        dgrElementi.DataSource = elementi
        lbl_numvoci.Text = elementi.Count.ToString
        ' Copying and deleting both need a layout that has already been saved.
        btnCopia.Enabled = id <> 0
        btnElimina.Enabled = id <> 0
    End Sub

    Private Sub InitGriglia()
        dgrElementi.AutoGenerateColumns = False
        dgrElementi.Columns.Clear()
        ' Each tuple holds property, header, width and maximum input length; for example, IdModulo
        ' accepts at most 3 characters in a column 50 wide.
        For Each c In {("IdModulo", "Modulo", 50, 3), ("Etichetta", "Etichetta", 150, 50), ("PosX", "PosX", 50, 10), ("PosY", "PosY", 50, 10),
                       ("Width", "Width", 50, 10), ("Height", "Height", 50, 10), ("LabelFontName", "Font Etichetta", 100, 50),
                       ("LabelFontSize", "Dim. Etichetta", 55, 10), ("LabelFontStyle", "Stile Etichetta", 80, 50), ("TextAlign", "Allin. Etichetta", 70, 50),
                       ("ElementFontName", "Font Elemento", 100, 50), ("ElementFontSize", "Dim. Elemento", 55, 10), ("ElementFontStyle", "Stile Elemento", 80, 50),
                       ("ElementTextAlign", "Allin. Elemento", 70, 50), ("Borders", "Bordi", 70, 50), ("GrigliaTabella", "Griglia", 50, 3),
                       ("ColumnItem", "Colonna", 50, 3), ("ColonnaDBProdotti", "Campo Prodotti", 100, 50), ("TipoEtichetta", "Tipo Etichetta", 80, 50)}
            dgrElementi.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = c.Item1, .HeaderText = c.Item2, .Width = c.Item3, .MaxInputLength = c.Item4})
        Next
    End Sub

    ''' <summary>
    ''' Names are checked only against cboLayout's items, the layouts of the current type, skipping
    ''' the shown one by id. PosX, PosY and Width fail when empty or whitespace, and all errors are
    ''' reported in one message.
    ''' </summary>
    Private Function DatiObbligatori() As Boolean
        Dim err As String = ""
        If Utility.TryParse(txtNome.Text, "") = "" Then
            err &= vbNewLine & " - Inserire Nome"
        End If
        For Each l As KeyValuePair In cboLayout.Items
            If l.Value = Utility.TryParse(txtNome.Text, "") AndAlso l.Key <> IdLayout Then
                err &= vbNewLine & " - Nome già presente"
                Exit For
            End If
        Next
        If elementi.Any(Function(c) c.IdModulo = 0 OrElse String.IsNullOrWhiteSpace(c.PosX) OrElse String.IsNullOrWhiteSpace(c.PosY) OrElse String.IsNullOrWhiteSpace(c.Width)) Then
            err &= vbNewLine & " - Inserire Modulo, PosX, PosY e Width di ogni elemento"
        End If
        If Not err.Equals("") Then
            MessageBox.Show("Impossibile procedere:" & err, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Salva()
        ' Commits the cell being edited.
        dgrElementi.EndEdit()
        If Not DatiObbligatori() Then Exit Sub
        Dim tipo As Byte = Utility.TryParseByte(cboTipoDocumento.SelectedValue, 0)
        Dim sottoTipo As Byte = Utility.TryParseByte(cboSottoTipo.SelectedValue, 0)
        Dim id As Short = IdLayout
        Dim layout As Bas_LayoutStampa
        Using db As New GSDataModel
            ' Saved elements are attached by key, so the layout must not load its own copies.
            db.Configuration.LazyLoadingEnabled = False
            ' The type is set only on insert, so an existing layout keeps its IdTipoDoc even if
            ' the type combo has changed.
            layout = If(id = 0, db.Bas_LayoutStampa.Add(New Bas_LayoutStampa With {.IdTipoDoc = tipo}), db.Bas_LayoutStampa.Find(id))
            layout.Nome = Utility.TryParse(txtNome.Text, "")
            layout.Note = Utility.TryParse(txtNote.Text, "")
            layout.flgPredefinito = chkPredefinito.Checked
            ' Subtype 0 is stored as a null IdTipoFattura.
            layout.IdTipoFattura = If(sottoTipo = 0, New Byte?, sottoTipo)
            If chkPredefinito.Checked Then
                ' One default per type and subtype, the pair FrmStampa looks it up by.
                db.Bas_LayoutStampa.Where(Function(c) c.IdTipoDoc = tipo AndAlso c.flgPredefinito AndAlso c.IdLayout <> id).ToList.
                    Where(Function(c) Utility.TryParse(c.IdTipoFattura, 0) = sottoTipo).ToList.ForEach(Sub(c) c.flgPredefinito = False)
            End If
            ' Setting the state to Modified attaches each saved element and marks all its columns
            ' for writing, whether or not they changed.
            For Each el In elementi.Where(Function(c) c.IdLayoutStampa <> 0)
                db.Entry(el).State = Entity.EntityState.Modified
            Next
            For Each idEl In eliminati
                db.Dat_LayoutStampa.Remove(db.Dat_LayoutStampa.Find(idEl))
            Next
            ' Linking through the navigation property lets EF fill IdLayout, even for a layout
            ' inserted in this same SaveChanges.
            For Each el In elementi.Where(Function(c) c.IdLayoutStampa = 0)
                el.Bas_LayoutStampa = layout
                db.Dat_LayoutStampa.Add(el)
            Next
            ' A single SaveChanges writes the layout, the cleared defaults, the updates, the
            ' deletions and the inserts in one transaction.
            db.SaveChanges()
        End Using
        ' For a new layout, EF has filled IdLayout by now. Reloading also re-reads the elements
        ' with their new ids, so saving again updates them rather than inserting them a second
        ' time.
        LoadLayouts(layout.IdLayout)
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        Try
            Salva()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        Try
            cboLayout.SelectedIndex = -1
            CaricaLayout(0)
            txtNome.Focus()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnCopia_Click(sender As Object, e As EventArgs) Handles btnCopia.Click
        Try
            ' The shown layout and its elements become a new layout, which is saved at once.
            IdLayout = 0
            eliminati.Clear()
            For Each el In elementi
                el.IdLayoutStampa = 0
            Next
            ' The prefix is cut to MaxLength, so "Base" becomes "Copia di Base" and differs from
            ' the source name in the uniqueness check.
            txtNome.Text = Strings.Left("Copia di " & txtNome.Text, txtNome.MaxLength)
            chkPredefinito.Checked = False
            Salva()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        Try
            If IdLayout = 0 Then Exit Sub
            If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
            Dim id As Short = IdLayout
            Using db As New GSDataModel
                ' Elements are removed before their layout within the same SaveChanges. A
                ' DbUpdateException, raised when the database refuses the delete, shows a short
                ' message instead of the error details.
                db.Dat_LayoutStampa.RemoveRange(db.Dat_LayoutStampa.Where(Function(c) c.IdLayout = id))
                db.Bas_LayoutStampa.Remove(db.Bas_LayoutStampa.Find(id))
                db.SaveChanges()
            End Using
            LoadLayouts(0)
        Catch ex As Entity.Infrastructure.DbUpdateException
            MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for the user's choices, not when code sets the
    ''' DataSource or the selection, so the loaders do not trigger reloads.
    ''' </summary>
    Private Sub cboTipoDocumento_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTipoDocumento.SelectionChangeCommitted
        Try
            LoadLayouts(0)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub cboLayout_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLayout.SelectionChangeCommitted
        Try
            CaricaLayout(Utility.TryParse(cboLayout.SelectedValue, CShort(0)))
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnAggiungiElemento_Click(sender As Object, e As EventArgs) Handles btnAggiungiElemento.Click
        ' A new element has IdLayoutStampa 0, so Salva inserts it.
        elementi.Add(New Dat_LayoutStampa)
        dgrElementi.CurrentCell = dgrElementi.Rows(dgrElementi.Rows.Count - 1).Cells(0)
        lbl_numvoci.Text = elementi.Count.ToString
    End Sub

    Private Sub btnRimuoviElemento_Click(sender As Object, e As EventArgs) Handles btnRimuoviElemento.Click
        If dgrElementi.CurrentRow Is Nothing Then Exit Sub
        Dim el = CType(dgrElementi.CurrentRow.DataBoundItem, Dat_LayoutStampa)
        ' Saved elements are deleted on save.
        If el.IdLayoutStampa <> 0 Then eliminati.Add(el.IdLayoutStampa)
        elementi.Remove(el)
        lbl_numvoci.Text = elementi.Count.ToString
    End Sub

    Private Sub dgrElementi_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgrElementi.DataError
        MessageBox.Show("Valore non valido: " & dgrElementi.Columns(e.ColumnIndex).HeaderText, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Subtypes are loaded before LoadLayouts because CaricaLayout selects the layout's subtype in
    ''' that combo. Types are loaded before it because LoadLayouts reads the chosen type.
    ''' </summary>
    Private Sub FrmGestioneLayout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitGriglia()
            LoadSottoTipi()
            LoadTipoDocumento()
            LoadLayouts(0)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Never added to Controls: it is only the CancelButton, so Esc closes the form.
        btnEsci = New Button
        AddHandler btnEsci.Click, AddressOf btnEsci_Click
        Me.CancelButton = btnEsci
    End Sub

End Class
