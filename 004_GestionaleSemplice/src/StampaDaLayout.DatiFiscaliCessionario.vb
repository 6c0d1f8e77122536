' Renders two single-box fields of a printed layout onto a caller-supplied PDFsharp XGraphics
' surface, one for the value in CodFiscFatt and one for PIvaFatt, and estimates how many pages a
' product list will need. Each print method builds a temporary MigraDoc document only to hold two
' styles and a one-cell table. The styles are taken from a layout row (drL) and the text from a
' data row (dr). The table is then drawn at the layout's position. The page estimate uses the
' layout's module 12 and 15 rows and stores its count in the class field PagineTot.
Imports GestionaleSempliceDataModels
Imports MySql.Data.MySqlClient
Imports System.Drawing
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel
Imports System.Drawing.Printing
Imports MigraDoc.DocumentObjectModel.Shapes.Charts
Imports MigraDoc.DocumentObjectModel.Styles
Imports System.Web.HttpUtility
Imports System.Runtime.InteropServices
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Reads position, size, borders and fonts from drL and the value from dr, then draws one
    ''' bordered box on gfx. The Document, section and renderer are local and discarded afterwards,
    ''' so nothing is shared with other print calls.
    ''' </summary>
    Public Sub StampaCodFiscaleCessionario(ByVal idtipologia As Integer, ByVal dr As DataRow, drL As DataRow, gfx As PdfSharp.Drawing.XGraphics)
        Dim document As New Document()
        Dim section As Section = document.AddSection
        Dim renderer As New DocumentRenderer(document)

        'tabella intestazione
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim widthElement As String = Utility.TryParse(drL("Width"), "")
        Dim heightElement As String = Utility.TryParse(drL("height"), "")
        Dim borders As String = Utility.TryParse(drL("Borders"), "")

        ' Both styles belong to the same document that owns the table, because the style names
        ' assigned to the paragraph below are resolved against it. Anything not set here is
        ' inherited from the built-in Heading1 style.
        Dim styleIntestazione As Style = document.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        ' The size is a MigraDoc unit string such as the "6mm" default, so a layout value needs a
        ' unit or is read as points.
        styleIntestazione.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns a 1-based position or 0, so any style text containing "Bold" matches.
        ' "BoldItalic" therefore turns on both bold and italic.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If
        ' Only text containing "Left" or "Right" is recognised. An empty value or any other text
        ' centres the label.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim styleDes As Style = document.AddStyle("Descrizione", "Normal")
        styleDes.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDes.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDes.Font.Bold = True
        Else
            styleDes.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDes.Font.Italic = True
        Else
            styleDes.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Add a table to the section.
        Dim table As Table = section.AddTable()

        ' Each side is drawn only if its name appears in the Borders text. For example,
        ' "Top,Bottom" draws just the two horizontal lines.
        table.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)

        ' Plain numbers are MigraDoc points: 2 above and below the text, 4 at each side.
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly keeps every row at the layout height, whatever its content.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = heightElement

        ' The single column uses the element width, the same width later passed to RenderObject.
        table.AddColumn(widthElement)

        Dim p As Paragraph

        ' The row is added before the check, so an empty value still prints an empty box with its
        ' borders and fixed height.
        p = table.AddRow().Cells(0).AddParagraph()
        If Utility.TryParse(dr("CodFiscFatt"), "") <> "" Then
            ' The label is a separate formatted run carrying its own style. Setting the paragraph
            ' style afterwards therefore governs only the value text after the line break.
            p.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Codice Fiscale")).Style = "Intestazione"
            p.AddLineBreak()
            p.Style = "Descrizione"
            p.AddText(Utility.TryParse(dr("CodFiscFatt"), ""))
        End If
        ' PrepareDocument must run before RenderObject so the document and its styles are
        ' formatted. RenderObject then draws only the table, at PosX, PosY, onto the caller's gfx
        ' rather than onto a new page.
        renderer.PrepareDocument()
        ' Render using PDF Sharp
        renderer.RenderObject(gfx, PosX, PosY, widthElement, table)
    End Sub

    ''' <summary>
    ''' Follows the same steps as StampaCodFiscaleCessionario but reads PIvaFatt and defaults the
    ''' label to "P. Iva". The two bodies must be changed together to keep both boxes alike.
    ''' </summary>
    Public Sub StampaPIvaCessionario(ByVal idtipologia As Integer, ByVal dr As DataRow, drL As DataRow, gfx As PdfSharp.Drawing.XGraphics)
        Dim document As New Document()
        Dim section As Section = document.AddSection
        Dim renderer As New DocumentRenderer(document)

        'tabella intestazione
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim widthElement As String = Utility.TryParse(drL("Width"), "")
        Dim heightElement As String = Utility.TryParse(drL("height"), "")
        Dim borders As String = Utility.TryParse(drL("Borders"), "")

        Dim styleIntestazione As Style = document.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim styleDes As Style = document.AddStyle("Descrizione", "Normal")
        styleDes.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDes.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDes.Font.Bold = True
        Else
            styleDes.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDes.Font.Italic = True
        Else
            styleDes.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDes.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Add a table to the section.
        Dim table As Table = section.AddTable()

        table.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)

        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = heightElement

        table.AddColumn(widthElement)

        Dim p As Paragraph

        p = table.AddRow().Cells(0).AddParagraph()
        ' As in the tax-code box, an empty value leaves the already added row blank, but the table
        ' is still rendered.
        If Utility.TryParse(dr("PIvaFatt"), "") <> "" Then
            p.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "P. Iva")).Style = "Intestazione"
            p.AddLineBreak()
            p.Style = "Descrizione"
            p.AddText(Utility.TryParse(dr("PIvaFatt"), ""))
        End If
        renderer.PrepareDocument()
        ' Render using PDF Sharp
        renderer.RenderObject(gfx, PosX, PosY, widthElement, table)
    End Sub

    ''' <summary>
    ''' Simulates how many product rows, including wrapped name lines, fit in the height of layout
    ''' module 12, and counts the pages needed. The count is stored in the PagineTot field and
    ''' returned.
    ''' </summary>
    Private Function CalcolaNumTotPag(ByVal dsLayout As DataSet, dsProdotti As DataSet) As Integer
        Dim document As New Document()
        Dim section As Section = document.AddSection
        Dim renderer As New DocumentRenderer(document)

        ' Select(...)(0) takes the first matching layout row. A layout with no module 12 or 15 row
        ' makes this indexing throw.
        Dim drIntestaz As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 12)(0)
        Dim drProdotti As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 15)(0)

        Dim borders As String = Utility.TryParse(drProdotti("Borders"), "")

        ' The product table is built here only so DeterminaMaxWidth can read its width during
        ' measurement. It is never rendered by this function.
        Dim table As Table = CreaTabellaProdotti(section, dsLayout, document)

        ' Measuring with the product element font keeps the wrap estimate consistent with the font
        ' the products print in.
        Dim styleDes As Style = document.AddStyle("Descrizione", "Normal")
        styleDes.Font.Name = Utility.TryParseDefault(drProdotti("ElementFontName"), "Verdana")
        styleDes.Font.Size = Utility.TryParseDefault(drProdotti("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drProdotti("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDes.Font.Bold = True
        Else
            styleDes.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drProdotti("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDes.Font.Italic = True
        Else
            styleDes.Font.Italic = False
        End If
        Dim NumProd As Integer = 0
        ' Keeps the text before the first "m" of a value like "200mm" and turns the decimal point
        ' into a comma, so "12.5mm" becomes "12,5". The parse therefore expects a comma as the
        ' decimal separator.
        ' A value without a unit is taken as points and converted to millimetres.
        Dim PosY As Double = AltezzaInMm(drIntestaz("Height"))
        Dim RowHeight As Double = AltezzaInMm(Utility.TryParseDefault(drProdotti("Height"), "5mm"))
        ' Rows per page equal the available height divided by the row height, rounded down, minus
        ' one. For example, 200mm and 5mm give 40 - 1 = 39.
        Dim NumMaxProd As Int16 = Math.Floor(PosY / RowHeight) - 1

        ' With no dataset, or one without tables, the function returns 1 and leaves PagineTot
        ' unchanged.
        If Not dsProdotti Is Nothing AndAlso dsProdotti.Tables.Count > 0 Then
            ' PagineTot is a class-level field, reset here so that repeated calls do not
            ' accumulate.
            PagineTot = 1
            For Each dr As Object In dsProdotti.Tables(0).Rows
                ' Each product takes at least one row. When the count passes NumMaxProd, a new
                ' page starts and this product becomes its first row. With 39 rows per page, the
                ' 40th product opens page 2 with NumProd at 1.
                NumProd = NumProd + 1
                If NumProd > NumMaxProd Then
                    PagineTot = PagineTot + 1
                    NumProd = 1
                End If
                Dim testo As String = clearString(Utility.TryParse(dr("nome"), ""))
                'verifico il numero di righe del nome prodotto
                Dim righeDes As String() = testo.Split(vbCrLf)
                Dim dt As SizeF
                Dim w As Double
                Dim max As Double = 0
                Dim maxRows As Integer = 0
                Dim rows As Integer = 0
                For Each riga As String In righeDes
                    ' Every line counts as at least one row, even when it is empty or measures
                    ' zero width.
                    rows = 1

                    dt = MisuraTesto(riga, styleDes.Font)
                    w = Utility.tryparseDouble(dt.Width, 0.0)
                    If w > 0 Then
                        ' Wrapped rows are ceil(width × 1.1 / usable width). A 90-unit line in a
                        ' 40-unit column gives 99 / 40 = 2.475, so 3 rows.
                        max = DeterminaMaxWidth(table)
                        'fattore 1,1 per non limare lo spazio max a destra
                        rows = Math.Ceiling(w * 1.1 / max)
                    End If
                    maxRows = maxRows + rows
                Next
                ' One is subtracted because the product's first row was already counted at the top
                ' of the loop. A name needing three rows adds two more.
                NumProd = NumProd + (maxRows - 1)
                ' This second check catches overflow caused by wrapped lines. The counter restarts
                ' at 1, so extra wrapped rows of this product are not carried into the new page's
                ' count.
                If NumProd > NumMaxProd Then
                    PagineTot = PagineTot + 1
                    NumProd = 1
                End If

            Next
            ' The returned value is the same number just stored in PagineTot.
            Return PagineTot
        Else
            Return 1
        End If
    End Function

End Class
