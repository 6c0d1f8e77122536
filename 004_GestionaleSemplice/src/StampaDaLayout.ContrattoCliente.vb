' Draws customer and driver contract boxes onto a PDFsharp XGraphics surface using MigraDoc. Each
' method builds a throwaway MigraDoc document whose styles come from a layout row, adds a one-cell
' table filled from data rows, and renders that table at the layout's position. The layout row
' supplies placement, size, borders, fonts and alignment; the other rows supply the printed text.
' Styles are registered before the table so the style names used in the paragraph resolve when
' rendering.
Imports GestionaleSemplice.Utility
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing


Partial Public Class StampaDaLayout


    ''' <summary>
    ''' Prints the customer block. drL is the layout row for this element and dr is the customer
    ''' record; the caller supplies gfx, already bound to the target page.
    ''' </summary>
    Public Sub StampaContratto_Cliente(ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
        Dim doc As New Document()

        Dim sect As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)

        ' Position, size and border strings are kept as text and later handed to MigraDoc and
        ' PDFsharp, which read unit strings such as "30mm".
        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim stWidth As String = TryParse(drL("Width"), "")
        Dim stheight As String = TryParse(drL("height"), "")
        Dim BordersLa As String = TryParse(drL("Borders"), "")

        ' The styles are scoped to this local document, so the same style names can be redefined
        ' on every call without clashing.
        Dim stileNV = doc.AddStyle("labelStyle", "normal")
        stileNV.Font.Size = "2mm"
        stileNV.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        stileNV.ParagraphFormat.Alignment = ParagraphAlignment.Left

        Dim stilePI = doc.AddStyle("Intestazione", "Heading1")
        stilePI.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        stilePI.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns the 1-based match position or 0, and a non-zero result counts as True. A
        ' LabelFontStyle of "Bold, Italic" therefore turns on both flags.
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            stilePI.Font.Bold = True
        Else
            stilePI.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            stilePI.Font.Italic = True
        Else
            stilePI.Font.Italic = False
        End If
        ' Only Left and Right are matched explicitly. An empty or unrecognised TextAlign falls
        ' through to Center.
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") Then
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") Then
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        ' The body style draws its font, size, weight and alignment from the Element* columns,
        ' independent of the label's Label* settings.
        Dim stileSB = doc.AddStyle("Descrizione", "Normal")
        stileSB.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        stileSB.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")

        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            stileSB.Font.Bold = True
        Else
            stileSB.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            stileSB.Font.Italic = True
        Else
            stileSB.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If



        ' The table has a single column and a single row, which forms a bordered box. Each side is
        ' drawn only if its name appears in Borders, so "TopBottom" shows just those two edges.
        Dim tbl As Table = sect.AddTable()
        tbl.Borders.Top.Visible = IIf(InStr(BordersLa, "Top"), True, False)
        tbl.Borders.Bottom.Visible = IIf(InStr(BordersLa, "Bottom"), True, False)
        tbl.Borders.Left.Visible = IIf(InStr(BordersLa, "Left"), True, False)
        tbl.Borders.Right.Visible = IIf(InStr(BordersLa, "Right"), True, False)
        tbl.BottomPadding = 4
        tbl.TopPadding = 4
        tbl.LeftPadding = 4
        tbl.RightPadding = 4
        tbl.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' With the Exactly rule every row keeps the configured height whatever its content, so the
        ' box size comes from the layout rather than from the amount of text.
        tbl.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        tbl.Rows.Height = stheight 'intestazione 1 riga
        tbl.AddColumn(stWidth)

        ' The label run carries its own Intestazione style, while the paragraph style set just
        ' after applies to every other run in the cell.
        Dim prg As Paragraph = tbl.AddRow().Cells(0).AddParagraph()
        prg.AddFormattedText(TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        prg.AddLineBreak()
        prg.Style = "Descrizione"

        ' If the customer has a company name it is printed alone; otherwise the line becomes
        ' surname, a space, then name.
        If TryParse(dr("ragionesociale"), "") <> "" Then
            prg.AddFormattedText(TryParse(dr("ragionesociale"), ""))
        Else
            prg.AddFormattedText(TryParse(dr("cognome"), "") & " " & TryParse(dr("nome"), ""))
        End If

        prg.AddLineBreak()
        prg.AddText("Indirizzo: ")
        prg.AddFormattedText(TryParse(dr("Indirizzo"), ""))
        prg.AddLineBreak()
        ' This builds "postcode - city (province code)". The separators are printed even when the
        ' fields are empty, which yields " -  ()".
        prg.AddFormattedText(TryParse(dr("Cap"), "") & " - " & TryParse(dr("citta"), "") & " (" & TryParse(dr("sigla"), "") & ")")
        prg.AddFormattedText()

        prg.AddLineBreak()
        prg.AddText("Tel.: ")
        prg.AddFormattedText(TryParse(dr("tel"), ""))
        prg.AddLineBreak()
        ' The tax code and VAT number share one line with a single space between them. Only one of
        ' the two appears when the other is empty.
        prg.AddText("C.F./P.Iva: ")
        prg.AddFormattedText(TryParse(dr("cf"), "") & " ")
        prg.AddFormattedText(TryParse(dr("piva"), ""))
        prg.AddLineBreak()

        ' PrepareDocument has to run before RenderObject, because it formats the document so that
        ' the table can be laid out.
        renderer.PrepareDocument()

        ' Only the table is drawn at (PosX, PosY) with width stWidth on the caller's graphics. The
        ' document's section and page settings do not place it.
        renderer.RenderObject(gfx, PosX, PosY, stWidth, tbl)
        Return

    End Sub
    ''' <summary>
    ''' Prints the driver block from drp using the same layout-driven styling and box as the
    ''' customer version. Birth and licence details come from drp, and dr is not read here.
    ''' </summary>
    Public Sub StampaContratto_Conducente(ByVal dr As DataRow, ByVal drp As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
        Dim doc As New Document()

        Dim sect As Section = doc.AddSection()
        Dim renderer As New DocumentRenderer(doc)

        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim stWidth As String = TryParse(drL("Width"), "")
        Dim stheight As String = TryParse(drL("height"), "")
        Dim BordersLa As String = TryParse(drL("Borders"), "")

        Dim stileNV = doc.AddStyle("labelStyle", "normal")
        stileNV.Font.Size = "2mm"
        stileNV.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        stileNV.ParagraphFormat.Alignment = ParagraphAlignment.Left


        ' The style setup repeats the customer method line for line, so changing one of the two
        ' needs the matching change in the other.
        Dim stilePI = doc.AddStyle("Intestazione", "Heading1")
        stilePI.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        stilePI.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            stilePI.Font.Bold = True
        Else
            stilePI.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            stilePI.Font.Italic = True
        Else
            stilePI.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") Then
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") Then
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stilePI.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        Dim stileSB = doc.AddStyle("Descrizione", "Normal")
        stileSB.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        stileSB.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")

        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            stileSB.Font.Bold = True
        Else
            stileSB.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            stileSB.Font.Italic = True
        Else
            stileSB.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stileSB.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If



        ' The box is built exactly as for the customer: sides chosen by Borders, 4-unit padding,
        ' and a fixed row height.
        Dim tbl As Table = sect.AddTable()
        tbl.Borders.Top.Visible = IIf(InStr(BordersLa, "Top"), True, False)
        tbl.Borders.Bottom.Visible = IIf(InStr(BordersLa, "Bottom"), True, False)
        tbl.Borders.Left.Visible = IIf(InStr(BordersLa, "Left"), True, False)
        tbl.Borders.Right.Visible = IIf(InStr(BordersLa, "Right"), True, False)
        tbl.BottomPadding = 4
        tbl.TopPadding = 4
        tbl.LeftPadding = 4
        tbl.RightPadding = 4
        tbl.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        tbl.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        tbl.Rows.Height = stheight 'intestazione 1 riga
        tbl.AddColumn(stWidth)


        Dim prg As Paragraph = tbl.AddRow().Cells(0).AddParagraph()
        prg.AddFormattedText(TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        prg.AddLineBreak()
        prg.Style = "Descrizione"
        ' The driver name is always printed as surname then name, because there is no company-name
        ' branch here.
        prg.AddFormattedText(TryParse(drp("cognome"), "") & " " & TryParse(drp("nome"), ""))
        prg.AddLineBreak()
        prg.AddText("nato a: ")
        ' The birthplace is followed by its province code in parentheses, and the parentheses are
        ' printed even when sigla is empty.
        prg.AddFormattedText(TryParse(drp("natoa"), "") & " (" & TryParse(drp("sigla"), "") & ")")
        prg.AddLineBreak()
        prg.AddText("il: ")
        ' Date columns go through DateOutput rather than TryParse, so that helper alone controls
        ' their printed format.
        prg.AddFormattedText(DateOutput(drp("datanasc")))
        prg.AddLineBreak()
        prg.AddText("Patente n°: ")
        prg.AddFormattedText(TryParse(drp("patnum"), ""))
        prg.AddLineBreak()
        prg.AddText("Ril. da: ")
        prg.AddFormattedText(TryParse(drp("patrilda"), ""))
        prg.AddLineBreak()
        prg.AddText("Ril. il: ")
        prg.AddFormattedText(DateOutput(drp("patrilascio")))
        prg.AddLineBreak()
        prg.AddText("Scadenza: ")
        prg.AddFormattedText(DateOutput(drp("patscadenza")))
        prg.AddLineBreak()
        prg.AddText("Tel.: ")
        prg.AddFormattedText(TryParse(drp("telefono"), ""))


        ' The call order again matters: prepare first, then draw only the table at the layout
        ' position.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, stWidth, tbl)
        Return

    End Sub


End Class
