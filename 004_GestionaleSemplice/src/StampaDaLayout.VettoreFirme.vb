' These methods each draw one framed text box onto a page that the caller already owns through an
' XGraphics object. The position, size, borders, fonts and alignment come from the layout row drL.
' For every call, a throwaway MigraDoc Document is built with two styles and a one-column, one-row
' table, and only that table is drawn, at PosX/PosY, through DocumentRenderer.RenderObject.
' StampaVettore writes a heading label followed by the Vettore value from dr. The two Firma
' methods write only the heading and a line break, so the rest of the fixed-height cell stays
' empty. No state is kept between calls.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports DevComponents.DotNetBar.Rendering

Partial Public Class StampaDaLayout
#Region "Intestazione"

    ''' <summary>
    ''' Builds a box whose top line is the label from drL("Etichetta"), or "Vettore" if none is set.
    ''' The value of the Vettore column of dr goes on the line below it. The box is drawn on gfx at
    ''' the layout position.
    ''' </summary>
    Public Sub StampaVettore(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)

        ' The document only holds the styles and the table. It is never rendered as a page; only
        ' the table inside it is drawn onto gfx.
        Dim doc As New Document
        Dim Sezione As Section = doc.AddSection

        Dim renderer As DocumentRenderer


        ' The renderer is bound to doc before the styles and table exist. PrepareDocument is
        ' delayed until everything has been added, so the layout it prepares includes them.
        renderer = New DocumentRenderer(doc)

        ' parametri modello

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        ' Geometry values stay strings and are assigned to MigraDoc Unit properties, which accept
        ' unit suffixes. For example, a Width of "60mm" sets both the column width and the render
        ' width.
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")


        ' Style names must match the strings assigned at the paragraph. Renaming one here without
        ' updating the other makes the text fall back to inherited formatting.
        Dim Intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        Intestazione.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        Intestazione.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' Font style is found by substring, so "Bold, Italic" turns on both flags. A value that
        ' mentions neither word resets both to False rather than inheriting them from Heading1.
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0) Then
            Intestazione.Font.Bold = True
        Else
            Intestazione.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0) Then
            Intestazione.Font.Italic = True
        Else
            Intestazione.Font.Italic = False
        End If
        ' "Left" is checked first, so a value containing both words aligns left. "TopRight" gives
        ' Right. An empty or unrecognised value gives Center.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        ' This body style has its own font, size and alignment columns prefixed with Element. It
        ' is independent of the label settings read above.
        Dim Normal As Style = doc.AddStyle("Descrizione", "Normal")
        Normal.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        Normal.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0) Then
            Normal.Font.Bold = True
        Else
            Normal.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0) Then
            Normal.Font.Italic = True
        Else
            Normal.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = Sezione.AddTable()

        ' Each side is shown only if its name appears in Borders. "Top, Bottom" draws two
        ' horizontal rules, and an empty string draws no frame at all.
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        ' Bare numbers convert to Units in points, so the text sits 2pt from the top and bottom
        ' edges and 4pt from the sides.
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly keeps the row at the configured height whatever the content, so the box size on
        ' the page depends only on the layout row.
        table.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        table.Rows.Height = height

        ' The one column takes the full Width, matching the width passed to RenderObject below, so
        ' the table fills the rendered area.
        table.AddColumn(Width)

        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph

        ' Only the label run gets the Intestazione style. Setting the paragraph style afterwards
        ' still affects the text after the break, because a run's own style takes precedence.
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Vettore")).Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"
        ' The Vettore value is added after the break and is formatted with Descrizione.
        para.AddText(Utility.TryParse(dr("Vettore"), ""))

        renderer.PrepareDocument()
        ' The table is drawn with its top-left corner at PosX, PosY on gfx. The whole sequence
        ' must run on a gfx that is still open for drawing.
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub

    ''' <summary>
    ''' Works like StampaVettore, but the label, defaulting to "Firma Vettore", is the only text in
    ''' the box. The cell's exact height leaves the area below the label blank.
    ''' </summary>
    Public Sub StampaFirmaVettore(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)

        Dim doc As New Document
        Dim Sezione As Section = doc.AddSection

        Dim renderer As DocumentRenderer


        renderer = New DocumentRenderer(doc)

        ' parametri modello

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")


        ' Same label style setup as in StampaVettore. Each method owns a separate Document, so
        ' adding "Intestazione" again does not clash.
        Dim Intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        Intestazione.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        Intestazione.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0) Then
            Intestazione.Font.Bold = True
        Else
            Intestazione.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0) Then
            Intestazione.Font.Italic = True
        Else
            Intestazione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        Dim Normal As Style = doc.AddStyle("Descrizione", "Normal")
        Normal.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        Normal.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0) Then
            Normal.Font.Bold = True
        Else
            Normal.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0) Then
            Normal.Font.Italic = True
        Else
            Normal.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The same single-cell table layout is used, so borders, padding and fixed height behave
        ' exactly as described above.
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = Sezione.AddTable()

        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        table.Rows.Height = height

        table.AddColumn(Width)

        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph

        ' The default label is used only when Etichetta gives no value.
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Firma Vettore")).Style = "Intestazione"
        para.AddLineBreak()
        ' Descrizione is still assigned even though no body text follows, so the empty line after
        ' the break takes its font size.
        para.Style = "Descrizione"

        renderer.PrepareDocument()
        ' The table is rendered at the configured position, the same as in the other methods.
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub
    ''' <summary>
    ''' Same as StampaFirmaVettore except for the default label "Firma Conducente". A change to the
    ''' shared layout logic must be repeated in all three methods.
    ''' </summary>
    Public Sub StampaFirmaConducente(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)

        Dim doc As New Document
        Dim Sezione As Section = doc.AddSection

        Dim renderer As DocumentRenderer


        renderer = New DocumentRenderer(doc)

        ' parametri modello

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")


        ' Label style is rebuilt from this call's drL row, so each box can use different fonts
        ' from the others on the same page.
        Dim Intestazione As Style = doc.AddStyle("Intestazione", "Heading1")
        Intestazione.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        Intestazione.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0) Then
            Intestazione.Font.Bold = True
        Else
            Intestazione.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0) Then
            Intestazione.Font.Italic = True
        Else
            Intestazione.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Intestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        Dim Normal As Style = doc.AddStyle("Descrizione", "Normal")
        Normal.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        Normal.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0) Then
            Normal.Font.Bold = True
        Else
            Normal.Font.Bold = False
        End If
        If (InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0) Then
            Normal.Font.Italic = True
        Else
            Normal.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Normal.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Borders, padding and fixed row height follow the same rules as the first method.
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = Sezione.AddTable()

        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4

        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        table.Rows.Height = height

        table.AddColumn(Width)

        Dim para As Paragraph = table.AddRow.Cells(0).AddParagraph

        ' The label falls back to "Firma Conducente" when the layout row leaves Etichetta empty.
        para.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Firma Conducente")).Style = "Intestazione"
        para.AddLineBreak()
        para.Style = "Descrizione"

        renderer.PrepareDocument()
        ' This is drawn onto the shared gfx last. Boxes drawn later at overlapping coordinates
        ' paint on top of it.
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub

#End Region


End Class
