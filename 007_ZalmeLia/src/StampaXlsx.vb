' Builds an xlsx export with EPPlus. CreaFoglio creates an in-memory package with one sheet: a
' styled header row from the DTOStampaItem list, then one row per DataTable row. Stampa asks for a
' path with a SaveFileDialog, builds the package, writes it through SalvaFile and disposes it.
' Errors are rethrown to the caller unchanged.
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.IO

Public Class StampaXlsx
    Public Shared Function CreaFoglio(ListaField As List(Of DTOStampaItem), dt As DataTable) As ExcelPackage
        Try
            Dim package As ExcelPackage = New ExcelPackage()
            Dim sheet = package.Workbook.Worksheets.Add("Foglio1")
            ' The header row is counted too: with 3 data rows, the data occupies sheet rows 2 to 4
            ' and NumRigheData is 4.
            Dim NumRigheData As Integer = dt.Rows.Count + 1

            Dim NColumns As Integer = ListaField.Count - 1
            ' Each column's header cell is styled and filled first, then format, alignment and
            ' wrapping are set on its whole data range before any values are written.
            For i As Integer = 0 To NColumns
                Dim objrange = sheet.Cells(1, i + 1, 1, i + 1)
                objrange.Style.Fill.PatternType = ExcelFillStyle.Solid
                objrange.Style.HorizontalAlignment = CType(ListaField(i).HAlign, ExcelHorizontalAlignment)
                objrange.Style.Font.Color.SetColor(ListaField(i).Color)
                objrange.Style.Fill.BackgroundColor.SetColor(ListaField(i).BackColor)
                objrange.Style.Font.Bold = True
                sheet.SetValue(1, i + 1, ListaField(i).Header)
                Dim objrangeAll = sheet.Cells(2, i + 1, NumRigheData, i + 1)
                objrangeAll.Style.Numberformat.Format = ListaField(i).Format
                objrangeAll.Style.HorizontalAlignment = CType(ListaField(i).HAlign, ExcelHorizontalAlignment)
                objrangeAll.Style.WrapText = ListaField(i).Wraptext
            Next
            For i As Integer = 0 To dt.Rows.Count - 1
                For c As Integer = 0 To NColumns
                    ' Each Field must name a column of dt, or DataRow.Item throws an
                    ' ArgumentException. DataTable row i lands on sheet row i + 2.
                    sheet.SetValue(i + 2, c + 1, dt.Rows(i).Item(ListaField(c).Field))
                Next
            Next
            'Formatta
            sheet.Cells(1, 1, NumRigheData, NColumns + 1).AutoFitColumns()
            ' Explicit widths are applied after AutoFitColumns so a positive Width overrides the
            ' fitted value; doing it before would let autofit overwrite them.
            For i As Integer = 0 To NColumns
                If ListaField(i).Width > 0 Then sheet.Column(i + 1).Width = ListaField(i).Width
            Next
            ' BestSpeed gives faster saving in exchange for a larger file.
            package.Compression = CompressionLevel.BestSpeed
            Return package
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Shared Function Stampa(ListaField As List(Of DTOStampaItem), dt As DataTable) As String
        Try
            Dim savefile As SaveFileDialog = New SaveFileDialog
            savefile.Filter = "Xlsx file|*.xlsx"
            savefile.Title = "Salva l'export come..."
            ' A cancelled dialog returns "", which lets the caller tell it apart from a saved
            ' path.
            If savefile.ShowDialog <> Windows.Forms.DialogResult.OK Then Return ""
            Dim path As String = savefile.FileName
            ' Using disposes the package after saving, even when SaveAs throws. Callers of
            ' CreaFoglio directly must dispose the package themselves.
            Using package As ExcelPackage = CreaFoglio(ListaField, dt)
                SalvaFile(path, package)
            End Using
            Return path
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Shared Sub SalvaFile(path As String, package As ExcelPackage)
        Try
            Dim ff As New FileInfo(path)
            package.SaveAs(ff)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
