' Manages the payment part of the purchase invoice form: a grid of the invoice's payments, the
' editor fields above it, and labels for the settled and outstanding amounts. InitGrigliaPagamenti
' builds the nine grid columns, and it must run before LoadDettagliPagamenti, which fills the rows
' from Pagamento joined to TipoPagamento and adds up TotaleSaldato. RefreshSaldipagamento turns
' that total into the labels. ClearPagamento and fillPagamento share RowIndexPagamento: -1 with
' the button caption "Aggiungi" for a new payment, a row index with "Modifica" for editing that
' row. The file also covers supplier lookup on validation, the free-text quantity toggle and the
' product search callback.
#Region "Imports"

Imports System.ComponentModel
Imports GestionaleSempliceDataModels
Imports System.Data.Entity
Imports System.Data.Entity.Core.Objects
Imports GestionaleSemplice.Utility
Imports SupportUtility.Utility
Imports GestionaleSemplice.Prodotti
Imports GestionaleSemplice.Magazzino
Imports SupportUtility
Imports DevComponents.DotNetBar
Imports GestionaleSempliceDataModels.PrivateModels

#End Region

Partial Public Class FatturaAcquisto
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements SupportUtility.ICalledFormSelProdotto

#Region "Dichiarazioni"

#End Region

#Region "Pagamenti"

    ''' <summary>
    ''' When the second tab opens with a positive outstanding label and an empty amount box, the box
    ''' is filled with the invoice total minus the Importo column (index 4) summed over every row.
    ''' For example, a total of 1000 with rows of 300 and 200 gives 500. If the rows already reach
    ''' the total, the box stays empty.
    ''' </summary>
    Private Sub tabExtras_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabExtras.SelectedIndexChanged
        If tabExtras.SelectedIndex = 1 Then
            ' The label counts only settled payments, while the proposed amount subtracts every
            ' listed payment, settled or not, so the two figures can differ.
            If tryparseDecimal(lblDaSaldare.Text, 0) > 0 AndAlso tryparseDecimal(txtImportoPagamento.Text, 0) = 0 Then
                Dim sommapagamenti As Decimal = 0
                For i = 0 To dgrPagamenti.Rows.Count - 1
                    sommapagamenti += tryparseDecimal(dgrPagamenti.Item(4, i).Value, 0)
                Next
                Dim SaldoFattura = tryparseDecimal(txtTotaleFattura.Text, 0) - sommapagamenti
                If SaldoFattura > 0 Then
                    txtImportoPagamento.Text = EuroOut(SaldoFattura, 2)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Missing field names are collected into one message, so a single error box lists them all.
    ''' Here only the payment type is required, and no selection or a value of 0 counts as missing.
    ''' </summary>
    Private Function DatiObbligatoriPagamento() As Boolean
        Dim daContr As String = ""
        If cboTipologiaPagamento.SelectedValue Is Nothing OrElse cboTipologiaPagamento.SelectedValue = 0 Then
            daContr &= vbNewLine & " - Tipologia Pagamento"
        End If
        If Not daContr.Equals("") Then
            MessageBox.Show("Inserire i seguenti dati:" & daContr, projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Puts the editor back into new-payment mode with today's due date, settled ticked and the
    ''' default payment type. It then proposes the remaining amount with the same calculation as the
    ''' tab handler.
    ''' </summary>
    Private Sub ClearPagamento()
        RowIndexPagamento = -1
        txtImportoPagamento.Text = ""
        txtNotePagamento.Text = ""
        dtScadenzaPagamento.Value = DateTime.Now
        chkSaldato.Checked = True
        Dim blTipoPagamento As New GSBLL.Pagamenti.BLLBasTipoPagamento
        SetDropDownValuePairs(cboTipologiaPagamento, blTipoPagamento.Predefinito)
        blTipoPagamento = Nothing
        Dim sommapagamenti As Decimal = 0
        For i = 0 To dgrPagamenti.Rows.Count - 1
            sommapagamenti += tryparseDecimal(dgrPagamenti.Item(4, i).Value, 0)
        Next
        Dim SaldoFattura = tryparseDecimal(txtTotaleFattura.Text, 0) - sommapagamenti
        If SaldoFattura > 0 Then
            txtImportoPagamento.Text = EuroOut(SaldoFattura, 2)
        End If
        cmdSavePagamento.Text = "Aggiungi"
    End Sub

    ''' <summary>
    ''' Reads the row through the fixed indexes set in InitGrigliaPagamenti: 3 for the date, 4 for
    ''' the amount, 6 for the notes, 7 for settled and 8 for the type id. The checkbox is ticked
    ''' only when the cell text is exactly "Si". A conversion error is shown by mostraErrore; if it
    ''' happens before RowIndexPagamento is set, the editing mode stays unchanged.
    ''' </summary>
    Private Sub fillPagamento(ByVal rowindex As Integer)
        Try
            dtScadenzaPagamento.Value = CDate(dgrPagamenti.Item(3, rowindex).Value)
            ' The amount cell holds text already formatted by EuroOut, so that formatted string
            ' goes straight into the box.
            txtImportoPagamento.Text = CStr(dgrPagamenti.Item(4, rowindex).Value)
            txtNotePagamento.Text = CStr(dgrPagamenti.Item(6, rowindex).Value)
            chkSaldato.Checked = TryParse(dgrPagamenti.Item(7, rowindex).Value, "") = "Si"
            SetDropDownValuePairs(cboTipologiaPagamento, TryParse(dgrPagamenti.Item(8, rowindex).Value, 0))
            RowIndexPagamento = rowindex
            cmdSavePagamento.Text = "Modifica"
        Catch ex As Exception
            mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebuilds every column. The order of the Add calls fixes the indexes that the
    ''' loader, the editor and the sums read, so reordering them breaks all of those.
    ''' </summary>
    Private Sub InitGrigliaPagamenti()
        dgrPagamenti.Rows.Clear()
        dgrPagamenti.Columns.Clear()

        Dim StyleDataCell As New DataGridViewCellStyle()
        StyleDataCell.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim ColIdPagamento As New DataGridViewTextBoxColumn With {
            .HeaderText = "idPagamento",
            .Visible = False
        }
        dgrPagamenti.Columns.Add(ColIdPagamento)

        ' Columns 1 and 2 hold only icons, with no data, and the row filler skips them.
        Dim colImgDel As New DataGridViewImageColumn With {
            .Width = 20,
            .Image = My.Resources.cancella,
            .Description = "Elimina"
        }
        dgrPagamenti.Columns.Add(colImgDel)

        colImgDel = New DataGridViewImageColumn With {
            .Width = 20,
            .Image = My.Resources.edit,
            .Description = "Modifica"
        }
        dgrPagamenti.Columns.Add(colImgDel)

        Dim colScadenza As New DataGridViewTextBoxColumn With {
            .HeaderText = "Scadenza"
        }
        dgrPagamenti.Columns.Add(colScadenza)
        colScadenza.Width = 100

        Dim colImporto As New DataGridViewTextBoxColumn With {
            .HeaderText = "Importo",
            .DefaultCellStyle = StyleDataCell,
            .Width = 100
        }
        dgrPagamenti.Columns.Add(colImporto)

        Dim colTipologiaPagamento As New DataGridViewTextBoxColumn With {
            .HeaderText = "Modalità",
            .Width = 240
        }
        dgrPagamenti.Columns.Add(colTipologiaPagamento)

        Dim ColNote As New DataGridViewTextBoxColumn With {
            .HeaderText = "Note",
            .Width = 160
        }
        dgrPagamenti.Columns.Add(ColNote)

        Dim ColSaldato As New DataGridViewTextBoxColumn With {
            .HeaderText = "Saldato",
            .DefaultCellStyle = StyleDataCell,
            .Width = 60
        }
        dgrPagamenti.Columns.Add(ColSaldato)
        Dim ColIdTipoPagamento As New DataGridViewTextBoxColumn With {
            .HeaderText = "IdTipoPagamento",
            .DefaultCellStyle = StyleDataCell,
            .Visible = False
        }
        dgrPagamenti.Columns.Add(ColIdTipoPagamento)

    End Sub

    Private Sub LoadDettagliPagamenti()
        ' If the columns were never built, nothing loads and TotaleSaldato keeps its previous
        ' value.
        If dgrPagamenti.Columns.Count = 0 Then Exit Sub
        TotaleSaldato = 0
        dgrPagamenti.Rows.Clear()
        Using db As New GSDataModel
            ' This is an inner join, so a payment whose type id has no TipoPagamento row is left
            ' out of both the grid and the settled total.
            Dim queryPagamenti = (From o In db.Pagamento
                                  Join p In db.TipoPagamento On o.idTipoPagamento Equals p.idTipoPagamento
                                  Where o.idFatturaAcquisto = IdFattura
                                  Select o.idPagamento, o.importo, p.idTipoPagamento, p.nome, o.data, o.saldato, o.note).ToList
            ' Because p is declared As Object, the member accesses below are late-bound.
            For Each p As Object In queryPagamenti
                Dim RowPagamento As New DataGridViewRow
                RowPagamento.CreateCells(dgrPagamenti)
                Dim colid As Integer = 0
                RowPagamento.Cells(colid).Value = p.idPagamento
                ' Jumping from 0 to 3 skips the two icon columns. After that the index moves up by
                ' one per column, in the same order InitGrigliaPagamenti adds them.
                colid += 3
                RowPagamento.Cells(colid).Value = DateOutput(p.data)
                colid += 1
                RowPagamento.Cells(colid).Value = EuroOut(tryparseDecimal(p.importo, 0), 2)
                ' Only settled payments add to TotaleSaldato, and the raw importo is used rather
                ' than the formatted cell text.
                If CBool(p.saldato) Then
                    TotaleSaldato += p.importo
                End If
                colid += 1
                RowPagamento.Cells(colid).Value = p.nome
                colid += 1
                RowPagamento.Cells(colid).Value = p.note
                colid += 1
                ' The settled flag is stored as display text, which fillPagamento later compares
                ' against "Si".
                RowPagamento.Cells(colid).Value = ConvertBitToString(BoolToInt(p.saldato, 0))
                colid += 1
                RowPagamento.Cells(colid).Value = p.idTipoPagamento

                dgrPagamenti.Rows.Add(RowPagamento)
            Next
        End Using
        dgrPagamenti.ClearSelection()
    End Sub

    ''' <summary>
    ''' Depends on TotaleSaldato from LoadDettagliPagamenti, so it must run after that method. For
    ''' example, a total of 1000 with 300 settled shows 700 in red. An overpayment gives a negative
    ''' amount shown in black.
    ''' </summary>
    Private Sub RefreshSaldipagamento()
        Dim importodaSaldare = tryparseDecimal(txtTotaleFattura.Text, 0) - TotaleSaldato
        lblDaSaldare.Text = EuroOut(importodaSaldare, 2)
        lblSaldato.Text = EuroOut(TotaleSaldato, 2)
        If importodaSaldare > 0 Then
            lblDaSaldare.ForeColor = Drawing.Color.Red
        Else
            lblDaSaldare.ForeColor = Drawing.Color.Black
        End If
    End Sub

#End Region

#Region "Check su Src"
    ''' <summary>
    ''' Runs when text was typed but no real supplier is selected (index 0 or -1). The user may then
    ''' add the supplier in a modal form, after which the list is reloaded. Validation is never
    ''' cancelled.
    ''' </summary>
    Private Sub cboProvenienzaFornitore_Validating(sender As Object, e As CancelEventArgs) Handles cboProvenienzaFornitore.Validating
        If cboProvenienzaFornitore.SelectedIndex <= 0 AndAlso cboProvenienzaFornitore.Text <> "" Then
            If MessageBox.Show("Fornitore non presente, lo si vuole inserire?", projectName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                Exit Sub
            End If
            Dim frmFornitore = New FrmFornitori(True) With {
                .StartPosition = FormStartPosition.CenterScreen,
                .FormBorderStyle = FormBorderStyle.FixedToolWindow,
                .ShowIcon = False,
                .ControlBox = True
            }
            frmFornitore.ShowDialog()
            LoadFornitori()
        End If
    End Sub

#End Region

#Region "Checkbox text"

    ''' <summary>
    ''' Ticking the box shows the free-text field and moves focus into it.
    ''' </summary>
    Private Sub chk_testolibero_CheckedChanged(sender As Object, e As EventArgs) Handles chk_testolibero.CheckedChanged
        txt_testoLibero.Visible = chk_testolibero.Checked
        txt_testoLibero.Focus()
    End Sub

    ''' <summary>
    ''' The field shrinks back to one line on leave and sends focus to the quantity box.
    ''' </summary>
    Private Sub txt_testoLibero_Leave(sender As Object, e As EventArgs) Handles txt_testoLibero.Leave
        txt_testoLibero.Height = 22

        txtQta.Focus()
    End Sub

    ''' <summary>
    ''' The field grows to 200 pixels while it is being edited.
    ''' </summary>
    Private Sub txt_testoLibero_Enter(sender As Object, e As EventArgs) Handles txt_testoLibero.Enter
        txt_testoLibero.Height = 200
    End Sub
    Private Sub txtQta_Leave(sender As Object, e As EventArgs) Handles txtQta.Leave
        ' On leave the quantity is shown formatted with EuroOut. An empty box is left empty only
        ' when free text is on; otherwise it becomes a formatted zero.
        If txtQta.Text.Trim <> "" OrElse Not chk_testolibero.Checked Then txtQta.Text = EuroOut(tryparseDecimal(txtQta.Text, 0), 2)
    End Sub

    Private Sub txtQta_Enter(sender As Object, e As EventArgs) Handles txtQta.Enter
        ' On entry the formatted text is turned back into an editable number with EuroIn, under
        ' the same empty-box rule as on leave.
        If txtQta.Text.Trim <> "" OrElse Not chk_testolibero.Checked Then txtQta.Text = EuroIn(txtQta.Text, 2)
    End Sub
#End Region

#Region "Cerca Prodotto"

    ''' <summary>
    ''' The form passes Me, so the search dialog can send the chosen id back through
    ''' SelectProdottoFromSearch.
    ''' </summary>
    Private Sub btnCercaProdotti_Click(sender As Object, e As EventArgs) Handles btnCercaProdotti.Click
        Dim snCercaProdotto As New FrmCercaProdotti(Me)
        snCercaProdotto.ShowDialog()
    End Sub

    ''' <summary>
    ''' Called by the search dialog through ICalledFormSelProdotto; it selects the product with that
    ''' id in the product list.
    ''' </summary>
    Public Sub SelectProdottoFromSearch(ByVal id As Integer) Implements SupportUtility.ICalledFormSelProdotto.SelectProdottoFromSearch
        SetDropDownValueProdottiLista(CboProdotto, id)
    End Sub

#End Region

End Class
