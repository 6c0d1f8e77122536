Imports Xunit
Imports ZalmeLia

Public Class StampaXlsxTests

    ''' <summary>
    ''' The campi list puts "prezzo" before "Nome", the reverse of the DataTable's column order, so
    ''' the assertions show that the list sets the column order: Prezzo goes in column 1 and Nome in
    ''' column 2, under a header row.
    ''' </summary>
    <Fact>
    Public Sub CreaFoglio_HeaderRowThenDataInListOrder()
        Dim dt As New DataTable
        dt.Columns.Add("Nome")
        dt.Columns.Add("prezzo", GetType(Decimal))
        dt.Rows.Add("Vite", 1.25D)
        dt.Rows.Add("Dado", 0.5D)
        Dim campi As New List(Of DTOStampaItem) From {
            New DTOStampaItem With {.Field = "prezzo", .Header = "Prezzo", .Format = "#,##0.00"},
            New DTOStampaItem With {.Field = "Nome", .Header = "Nome", .Format = "General"}}

        Using pkg = StampaXlsx.CreaFoglio(campi, dt)
            Dim sheet = pkg.Workbook.Worksheets(1)
            Assert.Equal("Prezzo", sheet.Cells(1, 1).Value)
            Assert.Equal("Nome", sheet.Cells(1, 2).Value)
            Assert.Equal(1.25D, sheet.Cells(2, 1).Value)
            Assert.Equal("Dado", sheet.Cells(3, 2).Value)
            ' Row 3 holds the second data row (0.5, "Dado"), so the list's Format string is
            ' applied to data rows beyond the first as well.
            Assert.Equal("#,##0.00", sheet.Cells(3, 1).Style.Numberformat.Format)
        End Using
    End Sub

End Class
