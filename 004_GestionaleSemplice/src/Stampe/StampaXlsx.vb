Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.IO

Namespace Stampe
	Public Class StampaXlsx
		''' <param name="path">path di salvataggio del file stampa.xlsx</param>
		''' <param name="ListaField">Lista delle colonne da stampare e attributi per l'estetica.la costruzione della lista deve tenere conto dell'ordine delle colonne e dei rispettivi attributi</param>
		Public Shared Sub Stampa(path As String, ListaField As List(Of FieldStampa), dt As DataTable)
			Try
				Dim package As New ExcelPackage 'nuovo file excel in memoria
				Dim ws As ExcelWorksheet = package.Workbook.Worksheets.Add("Foglio1") 'aggiungiamo un worksheet
				' For example, 3 data rows give NumeroRighe = 4, so formatting covers rows 2 to 4.
				Dim NumeroRighe As Integer = dt.Rows.Count + 1 '+1 perchè lavoriamo con gli indici excel 1 based quindi includiamo la riga dell'header
				For i = 0 To ListaField.Count - 1
					With ws.Cells(1, i + 1, 1, i + 1)
						.Style.HorizontalAlignment = ListaField(i).HAlign
					End With

					ws.SetValue(1, i + 1, ListaField(i).Header)

					'formattazione cella
					With ws.Cells(2, i + 1, NumeroRighe, i + 1)
						.Style.Numberformat.Format = ListaField(i).Format
						.Style.HorizontalAlignment = ListaField(i).HAlign
					End With
				Next
				For i = 0 To dt.Rows.Count - 1
					For j = 0 To ListaField.Count - 1
						' Each Field must name a column of dt, or the row indexer throws.
						ws.SetValue(i + 2, j + 1, dt.Rows(i)(ListaField(j).Field))
					Next

				Next
				With ws.Cells(1, 1, NumeroRighe, ListaField.Count)
					.AutoFitColumns() 'autofit
				End With
				package.Compression = CompressionLevel.Level1 'Level 1 lavorava meglio..

				Dim path_ = New IO.FileInfo(path)
				package.SaveAs(path_)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	End Class
	Public Class FieldStampa
		Public Property WrapText As Boolean = False
		Public Property HAlign As ExcelHorizontalAlignment
		Public Property Format As String
		Public Property Field As String
		Public Property Header As String
	End Class
End Namespace
