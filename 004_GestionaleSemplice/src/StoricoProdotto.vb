Imports GestionaleSempliceDataModels

''' <summary>
''' Stock movements of one product, newest first, from MovimentoMagazzino. The caller sets
''' idProduct and nome before showing it.
''' </summary>
Public Class StoricoProdotto
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to pick which movements to show.
    ''' </summary>
    Public idProduct As Long
    Public nome As String

    ''' <summary>
    ''' The title is set first, then the grid gets its columns, then its rows. Any error in these
    ''' steps is shown in a message box and the form still opens.
    ''' </summary>
    Private Sub StoricoProdotto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Storico movimenti - " & nome
            InitGriglia()
            LoadGriglia()
        Catch ex As Exception
            Utility.mostraErrore(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The column order here must match the order of the values passed to Rows.Add in LoadGriglia.
    ''' </summary>
    Private Sub InitGriglia()
        Dim alRight As New DataGridViewCellStyle With {.Alignment = DataGridViewContentAlignment.MiddleRight}
        dgLista.Columns.Clear()
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Data", .Width = 80})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Tipologia", .Width = 60})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Qta", .Width = 70, .DefaultCellStyle = alRight})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Causale", .Width = 200})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Documento", .Width = 200})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Lotto", .Width = 90})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Prezzo acquisto", .Width = 90, .DefaultCellStyle = alRight})
        dgLista.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Prezzo vendita", .Width = 90, .DefaultCellStyle = alRight})
    End Sub

    Public Sub LoadGriglia()
        ' Clearing first lets LoadGriglia run again without duplicating rows.
        dgLista.Rows.Clear()
        Using db As New GSDataModel
            ' idMovimento breaks ties between movements on the same date, so the latest inserted
            ' comes first. The projection reads the linked Ordine and FatturaAcquisto fields in
            ' the same query, and the cast to Byte? leaves tipoVendita as Nothing when the
            ' movement has no order.
            Dim movimenti = (From m In db.MovimentoMagazzino
                             Where m.idProdotto = idProduct
                             Order By m.data Descending, m.idMovimento Descending
                             Select m.data, m.segno, m.qta, m.causale, m.lotto, m.prezzoAcquisto, m.prezzoVendita,
                                 tipoVendita = CType(m.Ordine.tipologia, Byte?), m.Ordine.Protocollo, numeroAcquisto = m.FatturaAcquisto.numero).ToList
            For Each m In movimenti
                Dim documento As String = ""
                ' A movement tied to a sales document shows its type and protocol, otherwise it
                ' shows the purchase invoice number, and with neither the cell stays blank.
                If m.tipoVendita IsNot Nothing Then
                    documento = RepoOrdini.getDesTipologiaDocumenti(m.tipoVendita) & " " & m.Protocollo
                ElseIf m.numeroAcquisto IsNot Nothing Then
                    documento = "Fattura d'acquisto " & m.numeroAcquisto
                End If
                ' segno True shows as Carico and False as Scarico. Missing prices become 0 shown
                ' with two decimals, and Trim drops the trailing space left when Protocollo is
                ' empty.
                dgLista.Rows.Add(Utility.DateOutput(m.data), IIf(m.segno, "Carico", "Scarico"), Utility.TryParse(m.qta, ""), m.causale, documento.Trim, m.lotto,
                                 Utility.EuroOut(Utility.tryparseDecimal(m.prezzoAcquisto, 0), "2"), Utility.EuroOut(Utility.tryparseDecimal(m.prezzoVendita, 0), "2"))
            Next
        End Using
    End Sub
End Class
