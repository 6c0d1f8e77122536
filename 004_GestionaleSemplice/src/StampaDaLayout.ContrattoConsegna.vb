' Draws three boxes of a contract printout onto a drawing surface the caller supplies: delivery
' place and date, the price total, and the notes. Each box is placed using a layout row `drL` and
' filled from a data row `dr`. Every method takes the same path. It reads position, size and
' border strings from `drL` and builds a new MigraDoc document with two styles from `drL`'s label
' and element font columns. It then adds a one-cell table sized from `drL`, fills its paragraph
' from `dr`, and renders only that table at the layout coordinates. No state is shared between
' calls, since each call builds its own document and renderer, so the methods can be called in any
' order on the same graphics.
Imports GSBLL
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports GestionaleSempliceDataModels
Partial Public Class StampaDaLayout

#Region "Contratti"

    ''' <summary>
    ''' Delivery box: the label in the heading style, then "Luogo:" with `luogoconsegna` and "Data:"
    ''' with `dataconsegna` (formatted by `Utility.DateLongOutput`), each on its own line.
    ''' </summary>
    Public Sub StampaContratto_Consegna(dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim doc As New Document()
        Dim section As Section = doc.AddSection()

        ' The renderer is bound to `doc` here, but it lays the document out only at
        ' `PrepareDocument`, after all styles and the table exist.
        Dim renderer As New DocumentRenderer(doc)

        ' These values stay strings and are handed straight to MigraDoc units and to
        ' `RenderObject`, so the layout row must hold text those calls accept, such as "2cm".
        Dim LayoutX As String = Utility.TryParse(drL("PosX"), "")
        Dim LayoutY As String = Utility.TryParse(drL("PosY"), "")
        Dim LayoutWidth As String = Utility.TryParse(drL("Width"), "")
        Dim LayoutHeight As String = Utility.TryParse(drL("height"), "")
        Dim LayoutBorders As String = Utility.TryParse(drL("Borders"), "")

        ' The heading style `Intestazione` is derived from Heading1 and carries the label font,
        ' with Verdana and "6mm" given as fallback arguments.
        Dim myStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        myStyle.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        myStyle.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' `InStr` returns a 1-based position or 0, and a nonzero value counts as True in the If.
        ' So "Bold" anywhere in the string turns bold on, and a value like "Bold, Italic" sets
        ' both flags.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            myStyle.Font.Bold = True
        Else
            myStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            myStyle.Font.Italic = True
        Else
            myStyle.Font.Italic = False
        End If
        ' "Left" is tested before "Right", so a string containing both gives Left. Any other
        ' value, including one with neither word, falls through to Center.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The body style `Descrizione` is derived from Normal and uses the Element* columns,
        ' defaulting to Verdana "3mm". Note that alignment here reads `ElementTextAlign`, while
        ' the label reads `TextAlign`.
        Dim mydescStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        mydescStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        mydescStyle.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            mydescStyle.Font.Bold = True
        Else
            mydescStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            mydescStyle.Font.Italic = True
        Else
            mydescStyle.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The single-cell table is the printed box. Each border side is shown only when its name
        ' appears in the Borders string; for example, "Top,Bottom" draws just the horizontal
        ' edges.
        Dim table As Tables.Table = section.AddTable()
        ' `IIf` turns `InStr`'s position into a Boolean: 0 gives False, any match gives True.
        table.Borders.Top.Visible = IIf(InStr(LayoutBorders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(LayoutBorders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(LayoutBorders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(LayoutBorders, "Right"), True, False)
        ' A bare number converts to a MigraDoc unit in points, so the text sits 4 points in from
        ' each edge of the box.
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' The Exactly rule fixes the row at the layout height, so the box keeps its size whatever
        ' the text length instead of growing to fit.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = LayoutHeight

        ' The one column takes the layout width, and the same width is passed to `RenderObject`
        ' below, so the table and its drawing area match.
        table.AddColumn(LayoutWidth)

        ' One paragraph holds both parts. The label keeps `Intestazione` because a FormattedText
        ' style overrides the paragraph's, while `Descrizione`, assigned afterwards, applies to
        ' the rest of the paragraph.
        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"
        para.AddText("Luogo: ")
        para.AddText(Utility.TryParse(dr("luogoconsegna"), ""))
        para.AddLineBreak()
        para.AddText("Data: ")
        para.AddText(Utility.DateLongOutput(dr("dataconsegna")))
        para.AddLineBreak()

        ' `PrepareDocument` must run before `RenderObject`. Only the table is drawn, at X/Y onto
        ' `gfx`, rather than a whole page, which lets several boxes share one page.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, LayoutX, LayoutY, LayoutWidth, table)

    End Sub
    ''' <summary>
    ''' Total box: the label, then `dr("Totale")` as a euro amount with its symbol, produced by
    ''' `Utility.EuroOutSimbolo` with "2" as its second argument. The setup up to the table repeats
    ''' the delivery box.
    ''' </summary>
    Public Sub StampaContratto_TotalePrezzi(dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim doc As New Document()
        Dim section As Section = doc.AddSection()

        Dim renderer As New DocumentRenderer(doc)

        ' Same layout reading as the delivery box. Each method reads its own `drL` row, so each
        ' box can sit at a different place on the page.
        Dim LayoutX As String = Utility.TryParse(drL("PosX"), "")
        Dim LayoutY As String = Utility.TryParse(drL("PosY"), "")
        Dim LayoutWidth As String = Utility.TryParse(drL("Width"), "")
        Dim LayoutHeight As String = Utility.TryParse(drL("height"), "")
        Dim LayoutBorders As String = Utility.TryParse(drL("Borders"), "")


        ' The two styles are rebuilt here because every call owns a fresh document; style names
        ' only need to be unique within that document.
        Dim myStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        myStyle.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        myStyle.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            myStyle.Font.Bold = True
        Else
            myStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            myStyle.Font.Italic = True
        Else
            myStyle.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim mydescStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        mydescStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        mydescStyle.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            mydescStyle.Font.Bold = True
        Else
            mydescStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            mydescStyle.Font.Italic = True
        Else
            mydescStyle.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The box, border and fixed-height rules are identical to the delivery box.
        Dim table As Tables.Table = section.AddTable()
        table.Borders.Top.Visible = IIf(InStr(LayoutBorders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(LayoutBorders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(LayoutBorders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(LayoutBorders, "Right"), True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = LayoutHeight

        table.AddColumn(LayoutWidth)

        ' The label styling works as in the delivery box: the FormattedText keeps `Intestazione`
        ' and the rest takes `Descrizione`.
        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"

        ' `CDec` raises an exception when `Totale` is DBNull or not numeric, so this box needs a
        ' value in that column.
        para.AddFormattedText(Utility.EuroOutSimbolo(CDec(dr("Totale")), "2"))

        ' Render only the table at the layout position, as in the other boxes.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, LayoutX, LayoutY, LayoutWidth, table)

    End Sub
    ''' <summary>
    ''' Notes box: the label, with "Note" as the fallback argument, followed by the `note` column on
    ''' the next line.
    ''' </summary>
    Public Sub StampaContratto_Note(dr As DataRow, drL As DataRow, gfx As XGraphics)
        Dim doc As New Document()
        Dim section As Section = doc.AddSection()

        Dim renderer As New DocumentRenderer(doc)

        ' Position, size and borders are read from `drL` just as in the other two boxes.
        Dim LayoutX As String = Utility.TryParse(drL("PosX"), "")
        Dim LayoutY As String = Utility.TryParse(drL("PosY"), "")
        Dim LayoutWidth As String = Utility.TryParse(drL("Width"), "")
        Dim LayoutHeight As String = Utility.TryParse(drL("height"), "")
        Dim LayoutBorders As String = Utility.TryParse(drL("Borders"), "")


        ' The heading and body styles repeat the delivery box: font name, size, bold, italic and
        ' alignment come from the layout row.
        Dim myStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        myStyle.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        myStyle.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            myStyle.Font.Bold = True
        Else
            myStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            myStyle.Font.Italic = True
        Else
            myStyle.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim mydescStyle As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        mydescStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        mydescStyle.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            mydescStyle.Font.Bold = True
        Else
            mydescStyle.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            mydescStyle.Font.Italic = True
        Else
            mydescStyle.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            mydescStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The box setup matches the other two. Because of the fixed row height, long notes do not
        ' enlarge the box beyond the layout height.
        Dim table As Tables.Table = section.AddTable()
        table.Borders.Top.Visible = IIf(InStr(LayoutBorders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(LayoutBorders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(LayoutBorders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(LayoutBorders, "Right"), True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = LayoutHeight

        table.AddColumn(LayoutWidth)

        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph
        ' Only this box gives the label a non-empty fallback; the other two pass "" as the second
        ' argument.
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Note")).Style = "Intestazione"

        ' Setting the paragraph style before the line break, rather than after as elsewhere, does
        ' not change the result, because the style belongs to the whole paragraph.
        para.Style = "Descrizione"
        para.AddLineBreak()
        ' The note text is added as a single FormattedText, which inherits `Descrizione` from the
        ' paragraph.
        para.AddFormattedText(Utility.TryParse(dr("note"), ""))


        ' The layout is prepared and only the table is drawn onto `gfx`, like the other two boxes.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, LayoutX, LayoutY, LayoutWidth, table)

    End Sub


#End Region

End Class
