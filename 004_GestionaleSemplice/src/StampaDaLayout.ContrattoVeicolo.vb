' Draws single boxed blocks of contract text onto a PDFsharp XGraphics surface, each built as a
' one-cell MigraDoc table. Each method reads position, size, borders and fonts from a layout row
' drL and builds a fresh Document with a heading style and a body style. It then fills the cell
' with the layout's label followed by values from the data rows, prepares the renderer and draws
' the table at the layout position. No state is shared between calls, since every call creates its
' own document and renderer, so the style names can be added again each time.
Imports System.Windows.Forms
Imports GestionaleSemplice.CreateHTML
Imports GestionaleSemplice.DataUtilities
Imports GestionaleSemplice.dsDocumentiTableAdapters

Imports MigraDoc.DocumentObjectModel '(MigraDoc Foundation.dll)
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp.Drawing
Imports System.Drawing.Printing
Imports SigmaBit.Windows.Controls


Imports ZalmeLia
Imports System.Drawing

Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Prints the label, then a "Veicolo:" line taken from the vehicle row drv and a "Targa:" line
    ''' taken from the contract row dr.
    ''' </summary>
    Public Sub StampaContratto_Veicolo(ByVal dr As DataRow, ByVal drv As DataRow, drL As DataRow, gfx As XGraphics)
        ' Create a document
        Dim doc As New Document()

        ' Add a section to the document
        Dim section As Section = doc.AddSection()

        ' The renderer only holds the document here. Layout happens in PrepareDocument at the end,
        ' which therefore has to run after the table is complete and before RenderObject.
        Dim renderer As New DocumentRenderer(doc)


        ' Position and size stay strings and are handed to MigraDoc and the renderer unconverted,
        ' so the layout can store values with units, as the font sizes below do. Missing layout
        ' values become empty strings.
        Dim xpos As String = Utility.TryParse(drL("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        ' Borders is searched for side names as substrings. For example, "Top,Left" makes only the
        ' top and left edges visible.
        Dim bordo As String = Utility.TryParse(drL("Borders"), "")

        ' labelStyle has a fixed 2 mm size and left alignment, and takes its font family from
        ' ElementFontName.
        Dim newStyle As Style = doc.AddStyle("labelStyle", "normal")
        newStyle.Font.Size = "2mm"
        newStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left

        ' Intestazione is derived from Heading1 and formats the label. It falls back to Verdana at
        ' 6 mm when the layout gives no font name or size.
        Dim newStyle3 As Style = doc.AddStyle("Intestazione", "Heading1")
        newStyle3.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        newStyle3.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' LabelFontStyle is tested separately for each flag, so a value such as "Bold, Italic"
        ' turns on both, and an empty value turns off both.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            newStyle3.Font.Bold = True
        Else
            newStyle3.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            newStyle3.Font.Italic = True
        Else
            newStyle3.Font.Italic = False
        End If

        ' "Left" is tested first, so a value containing both "Left" and "Right" aligns left. Any
        ' value containing neither, including an empty one, centers the label.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Descrizione is derived from Normal and formats the data text. It defaults to Verdana at
        ' 3 mm, with flags and alignment read from the Element* columns the same way as for the
        ' label.
        Dim newStyle2 As Style = doc.AddStyle("Descrizione", "Normal")
        newStyle2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            newStyle2.Font.Bold = True
        Else
            newStyle2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            newStyle2.Font.Italic = True
        Else
            newStyle2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The table has one column and one row and serves as the printed box. Its width is the
        ' layout Width, and the same width is passed to RenderObject.
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = section.AddTable()


        ' IIf picks True or False from the substring test on the Borders value.
        table.Borders.Top.Visible = IIf(InStr(bordo, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(bordo, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(bordo, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(bordo, "Right") <> 0, True, False)
        ' Plain numbers are MigraDoc points, so the text sits 4 pt inside every edge of the box.
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' With HeightRule Exactly the row keeps the layout height however much text the cell
        ' holds, so every printed box has the same size on the page.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        table.AddColumn(width)

        ' All text goes into a single paragraph. The label is added as formatted text carrying its
        ' own Intestazione style, so setting the paragraph style to Descrizione afterwards affects
        ' only the plain text that follows.
        Dim paragraph As Paragraph = table.AddRow().Cells(0).AddParagraph
        paragraph.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        paragraph.AddLineBreak()
        paragraph.Style = "Descrizione"
        paragraph.AddText("Veicolo: ")
        ' TryParse turns a missing vehicle value into an empty string, so the "Veicolo:" caption
        ' is still printed on its own.
        paragraph.AddText(Utility.TryParse(drv("veicolo"), ""))
        paragraph.AddLineBreak()
        paragraph.AddText("Targa: ")
        paragraph.AddText(Utility.TryParse(dr("targa"), ""))
        paragraph.AddLineBreak()

        ' PrepareDocument formats the whole document. RenderObject then draws only the table at
        ' xpos, ypos on gfx, without producing a full page.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)

    End Sub

    ''' <summary>
    ''' Uses the same setup as StampaContratto_Veicolo and prints the label followed by the contract
    ''' number from dr("Contratto").
    ''' </summary>
    Public Sub StampaContratto_NumeroContratto(ByVal dr As DataRow, drL As DataRow, gfx As XGraphics)
        ' Create a document
        Dim doc As New Document()

        ' Add a section to the document
        Dim section As Section = doc.AddSection()

        ' This method also needs the table to be complete before PrepareDocument runs.
        Dim renderer As New DocumentRenderer(doc)


        ' Box geometry and borders come from the layout row exactly as in StampaContratto_Veicolo.
        Dim xpos As String = Utility.TryParse(drL("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim bordo As String = Utility.TryParse(drL("Borders"), "")

        Dim newStyle As Style = doc.AddStyle("labelStyle", "normal")
        newStyle.Font.Size = "2mm"
        newStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left

        ' Label style rules here are the same as in StampaContratto_Veicolo: Verdana at 6 mm by
        ' default, substring flags, and Left taking priority over Right.
        Dim newStyle3 As Style = doc.AddStyle("Intestazione", "Heading1")
        newStyle3.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        newStyle3.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            newStyle3.Font.Bold = True
        Else
            newStyle3.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            newStyle3.Font.Italic = True
        Else
            newStyle3.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Body style rules match StampaContratto_Veicolo, with a 3 mm default size.
        Dim newStyle2 As Style = doc.AddStyle("Descrizione", "Normal")
        newStyle2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            newStyle2.Font.Bold = True
        Else
            newStyle2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            newStyle2.Font.Italic = True
        Else
            newStyle2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = section.AddTable()


        table.Borders.Top.Visible = IIf(InStr(bordo, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(bordo, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(bordo, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(bordo, "Right") <> 0, True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        ' The row height is fixed to the layout height, so a long contract number cannot enlarge
        ' the box.
        table.Rows.Height = height
        table.AddColumn(width)

        Dim paragraph As Paragraph = table.AddRow().Cells(0).AddParagraph
        paragraph.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        paragraph.AddLineBreak()
        paragraph.Style = "Descrizione"
        ' A missing contract number leaves only the label in the box.
        paragraph.AddText(Utility.TryParse(dr("Contratto"), ""))
        paragraph.AddLineBreak()

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)

    End Sub

    ''' <summary>
    ''' Prints the label, then optionally one line that joins the layout's ColonnaDBProdotti text
    ''' with dr("ContrattoOLD").
    ''' </summary>
    Public Sub StampaContratto_CampoAutoSostitutiva(ByVal dr As DataRow, drL As DataRow, gfx As XGraphics)
        ' Create a document
        Dim doc As New Document()

        ' Add a section to the document
        Dim section As Section = doc.AddSection()

        Dim renderer As New DocumentRenderer(doc)

        ' These layout reads match the other two methods.
        Dim xpos As String = Utility.TryParse(drL("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim bordo As String = Utility.TryParse(drL("Borders"), "")

        Dim newStyle As Style = doc.AddStyle("labelStyle", "normal")
        newStyle.Font.Size = "2mm"
        newStyle.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left

        ' The heading and body style setup matches the other two methods.
        Dim newStyle3 As Style = doc.AddStyle("Intestazione", "Heading1")
        newStyle3.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        newStyle3.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            newStyle3.Font.Bold = True
        Else
            newStyle3.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            newStyle3.Font.Italic = True
        Else
            newStyle3.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle3.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim newStyle2 As Style = doc.AddStyle("Descrizione", "Normal")
        newStyle2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        newStyle2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            newStyle2.Font.Bold = True
        Else
            newStyle2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            newStyle2.Font.Italic = True
        Else
            newStyle2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            newStyle2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The box geometry, fixed height and padding match the other two methods.
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = section.AddTable()

        table.Borders.Top.Visible = IIf(InStr(bordo, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(bordo, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(bordo, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(bordo, "Right") <> 0, True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        table.AddColumn(width)

        ' As in the other methods, the label keeps Intestazione while the text added after it uses
        ' Descrizione.
        Dim paragraph As Paragraph = table.AddRow().Cells(0).AddParagraph
        paragraph.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "")).Style = "Intestazione"
        paragraph.AddLineBreak()
        paragraph.Style = "Descrizione"

        ' The extra line is printed only when ColonnaDBProdotti is non-empty, and that value
        ' becomes its prefix. For example, "Rif." with ContrattoOLD "1234" prints "Rif. 1234".
        ' With an empty column only the label is drawn, even if ContrattoOLD holds a value.
        If Utility.TryParseDefault(drL("ColonnaDBProdotti"), "") <> "" Then

            paragraph.AddText(Utility.TryParseDefault(drL("ColonnaDBProdotti"), "") & " " & Utility.TryParse(dr("ContrattoOLD"), ""))
            paragraph.AddLineBreak()

        End If

        ' Rendering is the same as in the other methods: the table is drawn at the layout position
        ' with the layout width.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)

    End Sub


End Class
