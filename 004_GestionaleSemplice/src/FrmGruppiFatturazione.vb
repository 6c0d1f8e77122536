' Edits billing groups: named sets of products, each with a quantity, a price, a percentage
' discount and a VAT rate, stored in Bas_GruppiFatturazione and Bas_GruppiFatturazioneProdotti.
' The left grid lists the groups. Choosing one fills the product grid from the database. The edit
' panel then adds or changes one product row at a time in that grid only, and recomputes row and
' form totals as fields change. Apart from deleting a whole group, which is written at once,
' nothing reaches the database until cmdSave, which inserts or updates the group and its rows in
' one transaction. Cells are addressed by fixed column indexes set in the two Init methods, so
' those methods and every cell reader and writer must change together.
Imports System.ComponentModel
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels

Public Class FrmGruppiFatturazione
    ''' <summary>
    ''' Id of the group being edited; 0 means the form is in insert mode, and cmdSave_Click uses
    ''' that to choose between InsertGruppo and ModificaGruppo.
    ''' </summary>
    Public IdGruppoSel As Short
    Public FromOrdini As Boolean = False
    Dim RowIndexEditing As Integer
    Dim ColumnIndexEditing As Integer
    ''' <summary>
    ''' Detail-row ids (column 0 of the product grid) that the user removed from an already saved
    ''' group; ModificaGruppo deletes them from the database on save.
    ''' </summary>
    Dim ListaDelProdotti As List(Of Integer) = New List(Of Integer)

    ''' <summary>
    ''' Quantity, price and discount boxes share the Utility handlers that filter keys to decimal
    ''' input and switch euro formatting on focus enter and leave.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Pressing Esc triggers btnChiudi, which disposes the form.
        Me.CancelButton = btnChiudi
        AddHandler txtSconto.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtSconto.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtSconto.Leave, AddressOf Utility.TextBox_LeaveEuro
        AddHandler txtPrezzo.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtPrezzo.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtPrezzo.Leave, AddressOf Utility.TextBox_LeaveEuro
        AddHandler txtQta.KeyPress, AddressOf Utility.TextBox_KeyPressDecimal
        AddHandler txtQta.Enter, AddressOf Utility.TextBox_EnterEuro
        AddHandler txtQta.Leave, AddressOf Utility.TextBox_LeaveEuro
    End Sub

    ''' <summary>
    ''' Binds the VAT combo to the repository's Key/Value list, so SelectedValue is the rate that
    ''' the row calculations and validation read. Errors are rethrown to the caller; Fattura_Load
    ''' shows them.
    ''' </summary>
    Public Sub LoadIva()
        Try
            cboIva.DisplayMember = "Value"
            cboIva.ValueMember = "Key"
            Dim rep = New GestionaleSempliceDataModels.RepoIva
            cboIva.DataSource = rep.ListaIva
            rep = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub Fattura_Load() Handles MyBase.Load
        Try
            ' The grids must get their columns first, because both list loaders exit without doing
            ' anything while a grid has no columns.
            InitGrigliaGruppi()
            InitGrigliaProdotti()
            LoadListaGruppi()
            LoadProdotti()
            ' Puts the edit panel in add mode (-1 = no grid row being edited) before any product
            ' is chosen.
            RowIndexIndirizzo = -1
            LoadIva()

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    Private Sub dgrListaGruppi_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrListaGruppi.CellDoubleClick
        Try
            ' Row index -1 is the header row.
            If e.RowIndex = -1 Then Exit Sub
            loadDettagligruppo(e.RowIndex)
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try

    End Sub
    Private Sub dgrListaGruppi_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrListaGruppi.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            'cancella
            If e.ColumnIndex = 1 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                Using m As New GSDataModel
                    ' Column 0 holds the hidden group id.
                    Dim idgruppo As Integer = Utility.TryParse(dgrListaGruppi.Rows(e.RowIndex).Cells(0).Value, 0)
                    Dim daCanc = m.Bas_GruppiFatturazione.Where(Function(c) c.IdGruppoFat = idgruppo).FirstOrDefault
                    m.Entry(daCanc).State = Entity.EntityState.Deleted
                    m.SaveChanges()
                End Using

                dgrListaGruppi.Rows.RemoveAt(e.RowIndex)
                ' Decrements the count label instead of reloading the whole list from the
                ' database.
                lbl_numvoci.Text = (Utility.TryParse(lbl_numvoci.Text, 0) - 1).ToString

                ' Called after every change to the groups table, here and in cmdSave_Click.
                ' ClearForm follows so the panel no longer shows a group that may have been the
                ' one just deleted.
                RepoGruppiFatturazione.ResetGruppiFatturazione()
                ClearForm()

            End If
            'modifica
            If e.ColumnIndex = 2 Then
                loadDettagligruppo(e.RowIndex)
            End If


        Catch ex As Exception
            ' A DbUpdateException means the database refused the delete, and the user gets a
            ' specific message instead of the generic error dialog.
            If TypeOf ex Is Entity.Infrastructure.DbUpdateException Then
                MessageBox.Show("Impossibile eliminare la voce!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Utility.mostraErrore(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Switches the form to edit mode for the group on the given row: it takes id (column 0) and
    ''' name (column 3) from the group grid, reloads its products and recomputes totals.
    ''' </summary>
    Private Sub loadDettagligruppo(rowindex As Integer)
        Try
            IdGruppoSel = Utility.TryParse(dgrListaGruppi.Rows(rowindex).Cells(0).Value, 0)
            txtNomeGruppo.Text = Utility.TryParse(dgrListaGruppi.Rows(rowindex).Cells(3).Value, "")
            cmdSave.Text = "Modifica"
            ' Pending deletions belonged to the previously selected group, so they are dropped
            ' before another group is loaded.
            ListaDelProdotti.Clear()

            LoadListaDettagliGruppo()
            refreshTotali()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole form to insert mode: no selected group, an empty product grid, an empty
    ''' edit panel and empty totals.
    ''' </summary>
    Private Sub ClearForm()

        IdGruppoSel = 0
        txtNomeGruppo.Text = ""
        ClearIndirizzo()
        dgrListaProdotti.Rows.Clear()
        cmdSave.Text = "Inserisci"
        txtTotaleFattura.Text = ""
        txtTotaleImponibile.Text = ""
        txtTotaleIva.Text = ""
    End Sub

#Region "btnChiudi"

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Dispose()
    End Sub
#End Region

#Region "Gestione gruppi"

    ''' <summary>
    ''' Rebuilds the group grid from every Bas_GruppiFatturazione row. The id goes in the hidden
    ''' column 0 and the name in column 3; i jumps by 3 to skip the two image columns.
    ''' </summary>
    Private Sub LoadListaGruppi()
        If dgrListaGruppi.Columns.Count = 0 Then Exit Sub
        dgrListaGruppi.Rows.Clear()
        Using m As New GSDataModel
            Dim rows As List(Of Bas_GruppiFatturazione) = New List(Of Bas_GruppiFatturazione)
            rows = m.Bas_GruppiFatturazione.Select(Function(o) o).ToList
            For Each lista In rows
                Dim nuovariga As New DataGridViewRow()
                nuovariga.CreateCells(dgrListaGruppi)
                Dim i As Integer = 0
                nuovariga.Cells(i).Value = lista.IdGruppoFat
                i = i + 3
                nuovariga.Cells(i).Value = lista.DesGruppoFat
                dgrListaGruppi.Rows.Add(nuovariga)

            Next
        End Using

        dgrListaGruppi.ClearSelection()
        ' The label counts the loaded rows; the delete handler then adjusts it by hand.
        lbl_numvoci.Text = dgrListaGruppi.Rows.Count

    End Sub

    ''' <summary>
    ''' Loads the detail rows of IdGruppoSel into the product grid and recomputes each row's taxable
    ''' amount and gross total from the stored price, quantity, discount and VAT.
    ''' </summary>
    Private Sub LoadListaDettagliGruppo()
        If dgrListaProdotti.Columns.Count = 0 Then Exit Sub
        dgrListaProdotti.Rows.Clear()
        Using m As New GSDataModel

            Dim rows As List(Of DettagliFattura) = New List(Of DettagliFattura)
            ' Inner join with Prodotto provides the display name (nome plus riferimento) and the
            ' type; detail rows without a matching product are not listed.
            rows = (From o In m.Bas_GruppiFatturazioneProdotti
                    Join p In m.Prodotto On o.idProdotto Equals p.idProdotto
                    Where o.IdGruppoFat = IdGruppoSel
                    Select New DettagliFattura With {
                        .idDettaglioFattura = o.IdGruppoFatDet,
                        .idProdotto = o.idProdotto,
                        .nome = p.nome & " " & p.riferimento,
                        .sconto = o.sconto,
                        .qta = o.qta,
                        .prezzo = o.prezzo,
                        .iva = o.iva,
                        .idtipo = p.tipologia
                        }).ToList


            For Each lista In rows
                Dim nuovariga As New DataGridViewRow()
                nuovariga.CreateCells(dgrListaProdotti)
                Dim i As Integer = 0
                nuovariga.Cells(i).Value = lista.idDettaglioFattura
                i = i + 1
                nuovariga.Cells(i).Value = lista.idProdotto
                i = i + 1
                nuovariga.Cells(i).Value = ""
                i = i + 1
                nuovariga.Cells(i).Value = ""
                ' Skips columns 4 and 5, the delete and edit image columns.
                i = i + 3
                nuovariga.Cells(i).Value = lista.nome
                i = i + 1
                nuovariga.Cells(i).Value = lista.qta
                i = i + 1
                nuovariga.Cells(i).Value = Utility.EuroOut(lista.prezzo, "2")

                Dim sconto As Decimal = Utility.tryparseDecimal(lista.sconto, 0)
                Dim prezzo As Decimal = Utility.tryparseDecimal(lista.prezzo, 0)
                Dim iva As Decimal = Utility.tryparseDecimal(lista.iva, 0)
                Dim qta As Decimal = Utility.tryparseDecimal(lista.qta, 0)
                nuovariga.Cells(9).Value = Utility.EuroOut(sconto, "2")
                ' Taxable amount = price × qty × (1 − discount/100). Example: price 10, qty 3,
                ' discount 20 gives 10 × 3 × 0.8 = 24,00; with discount 0 it is 30,00.
                If sconto > 0 Then
                    nuovariga.Cells(11).Value = Utility.EuroOut(prezzo * qta * (1 - sconto / 100), "2")
                Else
                    nuovariga.Cells(11).Value = Utility.EuroOut(prezzo * qta, "2")
                End If

                nuovariga.Cells(10).Value = iva
                ' Gross = taxable × (100 + VAT)/100, computed from the formatted column 11 text
                ' parsed back. Example: 24,00 at VAT 22 gives 24 × 122 / 100 = 29,28.
                nuovariga.Cells(12).Value = Utility.EuroOut(Utility.tryparseDecimal(nuovariga.Cells(11).Value, 0) * (100 + Utility.tryparseDecimal(nuovariga.Cells(10).Value, 0)) / 100, "2")
                ' Column 13 keeps the product type; cmdSaveIndirizzi fills it the same way for new
                ' rows.
                nuovariga.Cells(13).Value = lista.idtipo
                dgrListaProdotti.Rows.Add(nuovariga)
            Next
        End Using
        dgrListaProdotti.ClearSelection()
    End Sub


#End Region

#Region "Init Griglie"


    ''' <summary>
    ''' Group grid layout: 0 hidden id, 1 delete image, 2 edit image, 3 group name. The click
    ''' handlers and loaders rely on these indexes.
    ''' </summary>
    Private Sub InitGrigliaGruppi()
        dgrListaGruppi.Rows.Clear()
        dgrListaGruppi.Columns.Clear()
        Dim cid As New DataGridViewTextBoxColumn
        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "IdGruppoFat"
        cid.Visible = False
        dgrListaGruppi.Columns.Add(cid)

        Dim btc As DataGridViewImageColumn = New DataGridViewImageColumn
        btc.Width = 20
        btc.Image = My.Resources.cancella
        btc.Description = "Elimina"
        dgrListaGruppi.Columns.Add(btc)

        btc = New DataGridViewImageColumn
        btc.Width = 20
        btc.Image = My.Resources.edit
        btc.Description = "Modifica"
        dgrListaGruppi.Columns.Add(btc)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Nome Gruppo"
        dgrListaGruppi.Columns.Add(cid)
        cid.Width = 300

    End Sub
    ''' <summary>
    ''' Product grid layout: 0 hidden detail id, 1 hidden product id, 2 and 3 hidden lot and expiry
    ''' (always written empty here), 4 delete image, 5 edit image, 6 name, 7 qty, 8 price, 9
    ''' discount %, 10 VAT, 11 taxable, 12 gross total, 13 hidden type.
    ''' </summary>
    Private Sub InitGrigliaProdotti()
        dgrListaProdotti.Rows.Clear()
        dgrListaProdotti.Columns.Clear()

        ' One right-aligned style is shared by all the numeric columns.
        Dim myRowStyle As New DataGridViewCellStyle
        myRowStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim cid As New DataGridViewTextBoxColumn
        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "IdGruppoFatDet"
        cid.Visible = False
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "idProdotto"
        cid.Visible = False
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "lotto"
        cid.Visible = False
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "scadenza"
        cid.Visible = False
        dgrListaProdotti.Columns.Add(cid)

        Dim btc As DataGridViewImageColumn = New DataGridViewImageColumn
        btc.Width = 20
        btc.Image = My.Resources.cancella
        btc.Description = "Elimina"
        dgrListaProdotti.Columns.Add(btc)

        btc = New DataGridViewImageColumn
        btc.Width = 20
        btc.Image = My.Resources.edit
        btc.Description = "Modifica"
        dgrListaProdotti.Columns.Add(btc)


        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Prodotto"
        dgrListaProdotti.Columns.Add(cid)
        cid.Width = 240

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Q.ta"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 50
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Prezzo"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 100
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Sconto %"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 60
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Iva"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 80
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Tot. Imponibile"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 120
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "Totale"
        cid.DefaultCellStyle = myRowStyle
        cid.Width = 120
        dgrListaProdotti.Columns.Add(cid)

        cid = New DataGridViewTextBoxColumn
        cid.HeaderText = "tipologia"
        cid.Visible = False
        dgrListaProdotti.Columns.Add(cid)
    End Sub

#End Region

#Region "Gestione prodotti dettaglio gruppo"

    ''' <summary>
    ''' Copies a product-grid row into the edit panel so that cmdSaveIndirizzi overwrites that row
    ''' instead of adding one.
    ''' </summary>
    Private Sub fillIndirizzo(ByVal rowindex As Integer)
        Try
            Utility.SetDropDownValueProdottiLista(CboProdotto, dgrListaProdotti.Rows(rowindex).Cells(6).Value)
            ' The product cannot change while a row is edited; cmdSaveIndirizzi writes the product
            ' id only when the combo is enabled, so column 1 keeps its original value.
            CboProdotto.Enabled = False
            txtQta.Text = dgrListaProdotti.Rows(rowindex).Cells(7).Value
            txtPrezzo.Text = dgrListaProdotti.Rows(rowindex).Cells(8).Value
            txtSconto.Text = dgrListaProdotti.Rows(rowindex).Cells(9).Value
            Utility.SetDropDownValuePair(cboIva, Utility.tryparseDecimal(dgrListaProdotti.Rows(rowindex).Cells(10).Value, 0))
            RowIndexIndirizzo = rowindex
            ' The row reference lets dgrListaProdotti_Sorted find the row's new index after the
            ' user sorts the grid.
            RowIndexIndirizzoRow = dgrListaProdotti.Rows(rowindex)
            cmdSaveIndirizzi.Text = "Modifica"

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sums columns 11 (taxable) and 12 (gross) over all rows; the VAT total is their difference.
    ''' Example: rows 24,00/29,28 and 10,00/10,40 give taxable 34,00, gross 39,68 and VAT 5,68.
    ''' </summary>
    Private Sub refreshTotali()
        Try
            Dim sum_tot_imponibile As Decimal = 0
            Dim sum_tot_lordo As Decimal = 0
            For Each riga As DataGridViewRow In dgrListaProdotti.Rows
                sum_tot_imponibile = sum_tot_imponibile + Utility.tryparseDecimal((riga.Cells(11).Value), 0)
                sum_tot_lordo = sum_tot_lordo + Utility.tryparseDecimal((riga.Cells(12).Value), 0)
            Next

            txtTotaleImponibile.Text = Utility.EuroOut(sum_tot_imponibile, "2")
            txtTotaleIva.Text = Utility.EuroOut(sum_tot_lordo - sum_tot_imponibile, "2")
            txtTotaleFattura.Text = Utility.EuroOut(sum_tot_lordo, "2")

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the edit panel into the product grid: a new row when RowIndexIndirizzo is -1,
    ''' otherwise the existing row object in place. Nothing is saved to the database here.
    ''' </summary>
    Private Sub cmdSaveIndirizzi_Click(sender As Object, e As EventArgs) Handles cmdSaveIndirizzi.Click
        Try
            If Not DatiObbligatoriIndirizzo() Then Exit Sub
            Dim nuovariga As New DataGridViewRow
            If RowIndexIndirizzo = -1 Then
                nuovariga.CreateCells(dgrListaProdotti)
            Else
                nuovariga = dgrListaProdotti.Rows(RowIndexIndirizzo)
            End If
            ' Starts at column 1; column 0 (detail id) stays empty on new rows, and that is how
            ' ModificaGruppo recognises rows to insert.
            Dim i As Integer = 1
            If CboProdotto.Enabled Then nuovariga.Cells(i).Value = Utility.TryParse(CboProdotto.SelectedValue, 0)
            i = i + 1
            nuovariga.Cells(i).Value = ""

            i = i + 1
            nuovariga.Cells(i).Value = ""
            i = i + 3
            nuovariga.Cells(i).Value = CboProdotto.Text
            i = i + 1
            nuovariga.Cells(i).Value = Utility.tryparseDecimal(txtQta.Text, 0)
            i = i + 1
            nuovariga.Cells(i).Value = txtPrezzo.Text
            nuovariga.Cells(9).Value = txtSconto.Text
            ' Taxable and gross amounts come from the text boxes that CalcolaImponibileDettaglio
            ' keeps updated, not from a new calculation.
            nuovariga.Cells(11).Value = txt_Imponibile.Text
            ' -1 is the fallback for a missing VAT selection, and it leaves the cell empty.
            Dim iva = Utility.tryparseDecimal(cboIva.SelectedValue, -1)
            If iva > -1 Then
                nuovariga.Cells(10).Value = iva
            Else
                nuovariga.Cells(10).Value = ""
            End If
            nuovariga.Cells(12).Value = txt_Lordo.Text
            ' The product is loaded again only to get its type for hidden column 13.
            Dim kk As ClsProdotto = New ClsProdotto(Utility.TryParse(CboProdotto.SelectedValue, 0))
            nuovariga.Cells(13).Value = kk.idTipologia

            ' An edited row is already in the grid, because nuovariga refers to it, so only new
            ' rows are added.
            If RowIndexIndirizzo = -1 Then dgrListaProdotti.Rows.Add(nuovariga)
            ClearIndirizzo()

            refreshTotali()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the edit panel to add mode. Setting VAT to -1 selects the value that
    ''' DatiObbligatoriIndirizzo reports as missing.
    ''' </summary>
    Private Sub ClearIndirizzo()
        RowIndexIndirizzo = -1
        CboProdotto.Enabled = True
        CboProdotto.Text = ""

        txtQta.Text = ""
        txtPrezzo.Text = ""
        txtSconto.Text = ""
        txt_Imponibile.Text = ""
        txt_Lordo.Text = ""
        Utility.SetDropDownValuePair(cboIva, Decimal.Parse("-1"))
        cmdSaveIndirizzi.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Checks the edit panel before a grid write and collects every problem into one message. A
    ''' product may appear only once in the group; the row being edited is excluded from the
    ''' duplicate check so it can be saved again with the same product.
    ''' </summary>
    Private Function DatiObbligatoriIndirizzo() As Boolean
        Dim ErrMsg As String = ""
        Dim idProdotto As Integer = 0
        If CboProdotto.SelectedValue Is Nothing OrElse CboProdotto.SelectedValue = 0 Then
            ErrMsg = ErrMsg & vbCrLf & " - Prodotto"
        Else
            idProdotto = Utility.TryParse(CboProdotto.SelectedValue, 0)
        End If

        ' Empty or non-numeric quantity parses to 0 and is rejected, as is an explicit 0.
        If Utility.tryparseDecimal(txtQta.Text, 0) = 0 Then
            ErrMsg = ErrMsg & vbCrLf & " - Quantità"
        End If

        If cboIva.SelectedValue Is Nothing OrElse cboIva.SelectedValue = -1 Then
            ErrMsg = ErrMsg & vbCrLf & " - Iva"
        End If

        If idProdotto > 0 Then
            For i As Integer = 0 To dgrListaProdotti.Rows.Count - 1
                If idProdotto = Utility.TryParse(dgrListaProdotti.Rows(i).Cells(1).Value, 0) And Not RowIndexIndirizzo = i Then
                    ErrMsg = ErrMsg & vbCrLf & " - Prodotto già inserito"
                    Exit For
                End If
            Next
        End If
        If Not ErrMsg.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & ErrMsg, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DatiObbligatoriIndirizzo = False
        Else
            DatiObbligatoriIndirizzo = True
        End If
    End Function

#End Region


    ''' <summary>
    ''' Binds the product combo (display nome, value idprodotto). It is called again after a product
    ''' is created from CboProdotto_Validating so the new one appears in the list.
    ''' </summary>
    Public Sub LoadProdotti()
        Try
            CboProdotto.DisplayMember = "nome"
            CboProdotto.ValueMember = "idprodotto"
            Dim rep = New GestionaleSempliceDataModels.RepoProdotti

            CboProdotto.DataSource = rep.ListaProdottiListe
            rep = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Prefills price, VAT, discount and quantity 1,00 from the chosen product's defaults and
    ''' recomputes the row amounts. A value of 0 or an unparsable value exits without changes.
    ''' </summary>
    Private Sub CboProdotto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboProdotto.SelectedIndexChanged
        Try

            Dim kk As Integer = Utility.TryParse(CboProdotto.SelectedValue, 0)
            If kk = 0 Then
                Exit Sub
            End If
            Dim prod As ClsProdotto = New ClsProdotto(kk)
            txtPrezzo.Text = Utility.EuroOut(prod.prezzo, "2")
            Utility.SetDropDownValuePair(cboIva, prod.tassoIva)
            txtSconto.Text = Utility.EuroOut(prod.sconto, "2")
            ' Uses a decimal comma, the same format EuroOut produces for the other fields.
            txtQta.Text = "1,00"
            CalcolaImponibileDettaglio()

        Catch ex As Exception

        End Try
    End Sub

#Region "Margini"
    ''' <summary>
    ''' Live row calculation: taxable = price × (1 − discount/100) × qty. Gross adds VAT only for a
    ''' rate above 0, otherwise it equals the taxable amount. Example: 10 × 0.8 × 3 = 24,00, and at
    ''' VAT 22 the gross is 29,28.
    ''' </summary>
    Private Sub CalcolaImponibileDettaglio()
        txt_Imponibile.Text = Utility.EuroOut(Utility.tryparseDecimal(txtPrezzo.Text, 0) * (1 - Utility.tryparseDecimal(txtSconto.Text, 0) / 100) * Utility.tryparseDecimal(txtQta.Text, 0), "2")
        Dim iva = Utility.tryparseDecimal(cboIva.SelectedValue, -1)
        If iva > 0 Then
            txt_Lordo.Text = Utility.EuroOut(Utility.tryparseDecimal(txt_Imponibile.Text, 0) * (100 + iva) / 100, "2")
        Else
            txt_Lordo.Text = txt_Imponibile.Text
        End If
    End Sub
#End Region

#Region "Gestione datagridview indirizzi"

    ''' <summary>
    ''' Index of the grid row in the edit panel, or -1 in add mode; every path that saves or clears
    ''' the panel sets it back to -1.
    ''' </summary>
    Dim RowIndexIndirizzo As Integer
    Dim RowIndexIndirizzoRow As DataGridViewRow
    Private Sub dgrListaProdotti_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrListaProdotti.Sorted
        ' Sorting changes row positions, so the stored index is refreshed from the held row
        ' reference; otherwise a save would overwrite a different row.
        If RowIndexIndirizzo <> -1 AndAlso RowIndexIndirizzoRow IsNot Nothing Then RowIndexIndirizzo = RowIndexIndirizzoRow.Index
    End Sub

    Private Sub dgrListaProdotti_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrListaProdotti.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            fillIndirizzo(e.RowIndex)

        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Column 4 removes the row from the grid, and column 5 loads it into the edit panel. A click
    ''' on any cell also clears the edit panel and recomputes totals, so an unsaved edit in progress
    ''' is discarded.
    ''' </summary>
    Private Sub dgrListaProdotti_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrListaProdotti.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            'cancella
            If e.ColumnIndex = 4 Then
                If MessageBox.Show("Sicuro di voler procedere con la cancellazione?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
                Dim iddett As Integer = Utility.TryParse(dgrListaProdotti.Rows(e.RowIndex).Cells(0).Value, 0)
                ' Only rows already saved to a saved group are queued for database deletion; rows
                ' added in this session exist only in the grid.
                If IdGruppoSel > 0 AndAlso iddett > 0 Then
                    ListaDelProdotti.Add(iddett)
                End If

                dgrListaProdotti.Rows.RemoveAt(e.RowIndex)
            End If

            ClearIndirizzo()
            refreshTotali()

            If e.ColumnIndex = 5 Then
                fillIndirizzo(e.RowIndex)

            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' This handler and the ones below keep the taxable and gross boxes current while the user
    ''' types or changes VAT.
    ''' </summary>
    Private Sub txtQta_TextChanged(sender As Object, e As EventArgs) Handles txtQta.TextChanged
        CalcolaImponibileDettaglio()
    End Sub

    Private Sub txtSconto_TextChanged(sender As Object, e As EventArgs) Handles txtSconto.TextChanged
        CalcolaImponibileDettaglio()
    End Sub

#End Region

    Private Sub cboIva_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIva.SelectedIndexChanged
        CalcolaImponibileDettaglio()
    End Sub

    Private Sub txtPrezzo_TextChanged(sender As Object, e As EventArgs) Handles txtPrezzo.TextChanged
        CalcolaImponibileDettaglio()
    End Sub

    ''' <summary>
    ''' When the typed text leaves no product selected beyond the first entry, offers to create a
    ''' product: FrmProdotti opens modally with the typed text, then the list is reloaded.
    ''' </summary>
    Private Sub CboProdotto_Validating(sender As Object, e As CancelEventArgs) Handles CboProdotto.Validating


        If Not (CboProdotto.SelectedIndex > 0) And CboProdotto.Text <> "" Then
            If MessageBox.Show("Prodotto non presente, lo si vuole inserire?", Utility.projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Exit Sub
            Dim frmProdotto As Form = New FrmProdotti(CboProdotto.Text)
            frmProdotto.StartPosition = FormStartPosition.CenterScreen
            frmProdotto.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            frmProdotto.ShowIcon = False

            frmProdotto.ShowDialog()
            LoadProdotti()
        End If
    End Sub

    ''' <summary>
    ''' Checks the group before saving: a name, at least one product row, and a name not used by
    ''' another group. The group's own row is excluded by matching its id, so an existing group can
    ''' be saved without renaming.
    ''' </summary>
    Private Function DatiObbligatoriFattura() As Boolean
        Dim ErrMsg As String = ""

        If Utility.TryParse(txtNomeGruppo.Text, "") = "" Then
            ErrMsg = ErrMsg & vbCrLf & " - Nome Gruppo"
        End If
        If dgrListaProdotti.RowCount = 0 Then
            ErrMsg = ErrMsg & vbCrLf & " - Prodotti"
        End If

        For i As Integer = 0 To dgrListaGruppi.Rows.Count - 1
            If Utility.TryParse(txtNomeGruppo.Text, "") = Utility.TryParse(dgrListaGruppi.Rows(i).Cells(3).Value, "") And Not _
                                                                IdGruppoSel = Utility.TryParse(dgrListaGruppi.Rows(i).Cells(0).Value, 0) Then
                ErrMsg = ErrMsg & vbCrLf & " - Nome Gruppo già inserito"
                Exit For
            End If
        Next

        If Not ErrMsg.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & ErrMsg, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DatiObbligatoriFattura = False
        Else
            DatiObbligatoriFattura = True
        End If
    End Function

    ''' <summary>
    ''' Insert or update depends on IdGruppoSel. Both paths reload the group list and clear the form
    ''' on success.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If DatiObbligatoriFattura() Then
            If IdGruppoSel = 0 Then
                InsertGruppo()
            Else
                ModificaGruppo()
            End If
            RepoGruppiFatturazione.ResetGruppiFatturazione()

        End If
    End Sub

    ''' <summary>
    ''' Saves the group first so that its generated IdGruppoFat is available, then adds one detail
    ''' row per grid row, all in one transaction.
    ''' </summary>
    Private Sub InsertGruppo()
        Try
            Dim nome As String = Utility.TryParse(txtNomeGruppo.Text, "")
            Using m As New GSDataModel
                Using dbContextTransaction = m.Database.BeginTransaction

                    Try
                        Dim gruppo As New Bas_GruppiFatturazione With {.DesGruppoFat = nome}
                        m.Bas_GruppiFatturazione.Add(gruppo)
                        m.SaveChanges()
                        ' IdGruppoSel takes the new id so the detail rows can reference it; it
                        ' goes back to 0 on rollback so the form stays in insert mode.
                        IdGruppoSel = gruppo.IdGruppoFat

                        Dim listadet As New List(Of Bas_GruppiFatturazioneProdotti)
                        For Each riga As DataGridViewRow In dgrListaProdotti.Rows
                            Dim prezzo As Decimal = Utility.tryparseDecimal(riga.Cells(8).Value, 0)
                            Dim qta As Decimal = Utility.tryparseDecimal(riga.Cells(7).Value, 0)
                            Dim sconto As Decimal = Utility.tryparseDecimal(riga.Cells(9).Value, 0)
                            Dim iva As Decimal = Utility.tryparseDecimal(riga.Cells(10).Value, 0)
                            Dim prod As ClsProdotto = New ClsProdotto(Utility.TryParse(riga.Cells(1).Value, 0))
                            listadet.Add(New Bas_GruppiFatturazioneProdotti With {
                                               .IdGruppoFat = IdGruppoSel,
                                                 .idProdotto = prod.idProdotto,
                                               .iva = iva,
                                               .prezzo = prezzo,
                                               .qta = qta,
                                               .sconto = sconto
                                               })
                        Next

                        m.Bas_GruppiFatturazioneProdotti.AddRange(listadet)
                        m.SaveChanges()
                        dbContextTransaction.Commit()
                    Catch ex As Exception
                        dbContextTransaction.Rollback()
                        IdGruppoSel = 0
                        Throw
                    End Try
                End Using
            End Using
            MessageBox.Show("Gruppo creato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ClearForm()
            LoadListaGruppi()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the name, then matches each grid row against the group's existing details by the
    ''' detail id in column 0. Matches are updated, unmatched rows are inserted, and queued
    ''' deletions are removed. A single SaveChanges inside the transaction applies everything
    ''' together.
    ''' </summary>
    Private Sub ModificaGruppo()
        Try
            Dim nome As String = Utility.TryParse(txtNomeGruppo.Text, "")

            Using m As New GSDataModel
                Using dbContextTransaction = m.Database.BeginTransaction

                    Try
                        Dim gruppo As Bas_GruppiFatturazione = m.Bas_GruppiFatturazione.Where(Function(c) c.IdGruppoFat = IdGruppoSel).FirstOrDefault
                        gruppo.DesGruppoFat = nome

                        Dim listadet As New List(Of Bas_GruppiFatturazioneProdotti)
                        For Each riga As DataGridViewRow In dgrListaProdotti.Rows
                            ' Despite its name, this variable holds column 0, the detail id; new
                            ' grid rows have none and parse to 0, so they fall into the insert
                            ' branch.
                            Dim idprodotto As Integer = Utility.TryParse(riga.Cells(0).Value, 0)
                            Dim prezzo As Decimal = Utility.tryparseDecimal(riga.Cells(8).Value, 0)
                            Dim qta As Decimal = Utility.tryparseDecimal(riga.Cells(7).Value, 0)
                            Dim sconto As Decimal = Utility.tryparseDecimal(riga.Cells(9).Value, 0)
                            Dim iva As Decimal = Utility.tryparseDecimal(riga.Cells(10).Value, 0)
                            Dim prod As ClsProdotto = New ClsProdotto(Utility.TryParse(riga.Cells(1).Value, 0))
                            Dim kk As Bas_GruppiFatturazioneProdotti = gruppo.Bas_GruppiFatturazioneProdotti.Where(Function(c) c.IdGruppoFatDet = idprodotto).FirstOrDefault
                            If kk Is Nothing Then
                                listadet.Add(New Bas_GruppiFatturazioneProdotti With {
                                             .IdGruppoFat = IdGruppoSel,
                                             .idProdotto = prod.idProdotto,
                                             .iva = iva,
                                             .prezzo = prezzo,
                                             .qta = qta,
                                             .sconto = sconto
                                             })
                            Else
                                kk.IdGruppoFat = IdGruppoSel
                                kk.iva = iva
                                kk.prezzo = prezzo
                                kk.qta = qta
                                kk.sconto = sconto
                            End If
                        Next

                        m.Bas_GruppiFatturazioneProdotti.AddRange(listadet)

                        ' Removes the details the user deleted from the grid, as queued in
                        ' ListaDelProdotti by dgrListaProdotti_CellClick.
                        For Each lista In ListaDelProdotti
                            m.Bas_GruppiFatturazioneProdotti.Remove(m.Bas_GruppiFatturazioneProdotti.Where(Function(c) c.IdGruppoFatDet = lista).FirstOrDefault)
                        Next


                        m.SaveChanges()


                        dbContextTransaction.Commit()

                    Catch ex As Exception
                        dbContextTransaction.Rollback()
                        Throw
                    End Try
                End Using
            End Using
            MessageBox.Show("Gruppo modificato con successo!", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ClearForm()
            LoadListaGruppi()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Discards all unsaved edits and returns to insert mode; the database is not touched.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ClearForm()
    End Sub

End Class
