Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.PrivateModels

Partial Public Class Fattura

    ''' <summary>
    ''' Appends the products of a billing group (Bas_GruppiFatturazioneProdotti) to the products
    ''' grid as new product rows, with the group's quantity, price, discount and VAT, then
    ''' recalculates the totals.
    ''' </summary>
    Private Sub LoadGruppoSelezionato(ByVal idGruppo As Integer)
        ' The product list is read once before the loop, so each group line finds its unit,
        ' reference, type and stock flag in memory instead of by a query per row.
        Dim prodotti As List(Of ProdottiLista) = (New RepoProdotti).ListaProdottiListe
        Using ctx As New GSDataModel
            ' The linked product is loaded with each group line because its name fills the
            ' description column.
            For Each g In ctx.Bas_GruppiFatturazioneProdotti.Include("Prodotto").Where(Function(c) c.IdGruppoFat = idGruppo).ToList()
                Dim tasso As Decimal = g.iva
                Dim sconto As Decimal = If(g.sconto, 0D)
                ' For example 2 x 10 with 10% discount gives 18 taxable, 21.96 gross at 22%.
                Dim imponibile As Decimal = g.prezzo * g.qta * (1 - sconto / 100)
                Dim row As New DataGridViewRow
                row.CreateCells(dgrProdotti)
                ' Id 0 marks the row as not yet saved, so EliminaProdottiDDT does not add it to
                ' ListaDelProdotti.
                row.Cells(0).Value = 0
                row.Cells(1).Value = g.idProdotto
                row.Cells(2).Value = ""
                row.Cells(3).Value = ""
                row.Cells(6).Value = g.Prodotto.nome
                row.Cells(7).Value = g.qta
                row.Cells(8).Value = EuroOut(g.prezzo, 4)
                row.Cells(9).Value = EuroOut(sconto, "2")
                row.Cells(10).Value = tasso
                row.Cells(11).Value = EuroOut(imponibile, 4)
                row.Cells(12).Value = EuroOut(imponibile * (100 + tasso) / 100, "2")
                row.Cells(IndexColTipoRow).Value = "1"
                ' The VAT id is found by matching the rate; if no Iva entry has this rate,
                ' FirstOrDefault gives 0.
                row.Cells(IndexIdIva).Value = ctx.Iva.Where(Function(c) c.tasso = tasso).Select(Function(c) c.idIva).FirstOrDefault()
                Dim p As ProdottiLista = prodotti.FirstOrDefault(Function(c) c.idProdotto = g.idProdotto)
                ' A product missing from the list leaves these cells empty and never shows the
                ' stock-movement controls.
                If p IsNot Nothing Then
                    row.Cells(IndexColFlgMovMagazzino).Value = p.FlgMovMagazzino
                    row.Cells(IndexSiglaMisura).Value = p.Siglamisura
                    row.Cells(IndexRiferimento).Value = p.Riferimento
                    row.Cells(IndexTipologiaProdotto).Value = p.IdTipoProd
                    ' The controls are only made visible here, never hidden, so one qualifying
                    ' product keeps them shown.
                    If p.FlgMovMagazzino = 1 AndAlso tipologia <> EnumTipologieDocumenti.PREVENTIVO AndAlso tipologia <> EnumTipologieDocumenti.ORDINECLIENTE Then
                        lbl_desmovmaga.Visible = True
                        CboCausale.Visible = True
                    End If
                End If
                dgrProdotti.Rows.Add(row)
            Next
        End Using
        ' Totals are recalculated once, after every group line is in the grid.
        RefreshTotali()
    End Sub

End Class
