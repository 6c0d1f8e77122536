' Prints three transport fields of a document (carrier, freight terms, transport start date and
' time) as boxes placed on a page, each one styled and positioned from a layout row. Each Stampa
' method builds its own single-section MigraDoc document, defines a label style and a value style
' from drL, and fills a one-cell table with the label and the value read from dr. The methods then
' prepare the document and draw only that table onto the caller's XGraphics at the layout
' coordinates. The three methods share no state and differ only in the default label and in how
' the value is read.
Imports System.Drawing.Printing
Imports MigraDoc
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports GestionaleSempliceDataModels
Partial Public Class StampaDaLayout

  ''' <summary>
  ''' Draws the carrier box. drL supplies the position, size, fonts, alignment, borders and label,
  ''' and dr supplies the incaricatoTrasporto value. A new Document is built on every call, so the
  ''' two style names defined below never collide between calls.
  ''' </summary>
  Sub StampaIncaricatoTrasporto(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
    Dim doc As Document = New Document
    Dim ss As Section = doc.AddSection
    Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

    ' Position and size stay as strings and are handed to MigraDoc unit types further down, so
    ' they are expected to carry a unit, such as "20mm".
    Dim posX As String = TryParse(drL.Item("PosX"), "")
    Dim posY As String = TryParse(drL.Item("PosY"), "")
    Dim width As String = TryParse(drL.Item("Width"), "")
    Dim height As String = TryParse(drL.Item("height"), "")
    Dim borders As String = TryParse(drL.Item("Borders"), "")

    ' The label style is based on Heading1. Font name and size fall back to Verdana and 6mm when
    ' the layout gives none.
    Dim style2 As Style = doc.AddStyle("Intestazione", "Heading1")
    style2.Font.Name = TryParseDefault(drL.Item("LabelFontName"), "Verdana")
    style2.Font.Size = TryParseDefault(drL.Item("LabelFontSize"), "6mm")
    ' InStr returns 0 when the word is absent, which counts as False, so "Bold Italic" turns on
    ' both flags and an empty style turns both off.
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
      style2.Font.Bold = True
    Else
      style2.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
      style2.Font.Italic = True
    Else
      style2.Font.Italic = False
    End If

    ' Left is tested before Right, so a value that contains both aligns left. Any other text,
    ' including an empty one, centres the label.
    If InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    ' The value style is based on Normal and defaults to Verdana at 3mm. It reads its own Element*
    ' columns, so label and value can be formatted independently.
    Dim style3 As Style = doc.AddStyle("Descrizione", "Normal")
    style3.Font.Name = TryParseDefault(drL.Item("ElementFontName"), "Verdana")
    style3.Font.Size = TryParseDefault(drL.Item("ElementFontSize"), "3mm")
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
      style3.Font.Bold = True
    Else
      style3.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
      style3.Font.Italic = True
    Else
      style3.Font.Italic = False
    End If

    If InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    ' The box is a one-column table, so borders, padding and a fixed height can be applied to it
    ' as a single unit.
    Dim tab As Table = ss.AddTable
    ' Each side is shown only if its name appears in Borders. For example, "Top,Bottom" draws the
    ' horizontal lines and hides Left and Right.
    tab.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
    tab.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
    tab.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
    tab.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
    ' Bare numbers here are points: 2 above and below the text, 4 at each side.
    tab.BottomPadding = 2
    tab.TopPadding = 2
    tab.LeftPadding = 4
    tab.RightPadding = 4
    tab.Rows.VerticalAlignment = VerticalAlignment.Top
    ' With an exact row height the box keeps the layout height whatever the length of the value,
    ' so it cannot push into other fields on the page.
    tab.Rows.HeightRule = RowHeightRule.Exactly
    tab.Rows.Height = height
    tab.AddColumn(width)

    ' The label and the value share one paragraph, separated by a line break. The label keeps the
    ' Intestazione style set on its own formatted text, while the paragraph style Descrizione
    ' covers the value.
    Dim par As MigraDoc.DocumentObjectModel.Paragraph = tab.AddRow.Cells(0).AddParagraph
    par.AddFormattedText(TryParseDefault(drL.Item("Etichetta"), "Incaricato del trasporto")).Style = "Intestazione"
    par.AddLineBreak()
    par.Style = "Descrizione"
    par.AddText(TryParse(dr.Item("incaricatoTrasporto"), ""))

    ' The document must be prepared before RenderObject can lay out the table. Only the table is
    ' drawn, at posX and posY with the layout width, and not the whole page.
    renderer.PrepareDocument()
    renderer.RenderObject(gfx, posX, posY, width, tab)
  End Sub
  ''' <summary>
  ''' Draws the freight terms box. Its layout handling matches the carrier box, but the default
  ''' label is "Porto" and the value comes from PortoTrasporto.
  ''' </summary>
  Sub StampaPortoTrasporto(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
    Dim doc As Document = New Document
    Dim ss As Section = doc.AddSection
    Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

    Dim posX As String = TryParse(drL.Item("PosX"), "")
    Dim posY As String = TryParse(drL.Item("PosY"), "")
    Dim width As String = TryParse(drL.Item("Width"), "")
    Dim height As String = TryParse(drL.Item("height"), "")
    Dim borders As String = TryParse(drL.Item("Borders"), "")

    ' Label font, size and style come from the Label* columns, with the same defaults and the same
    ' substring matching as the carrier box.
    Dim style2 As Style = doc.AddStyle("Intestazione", "Heading1")
    style2.Font.Name = TryParseDefault(drL.Item("LabelFontName"), "Verdana")
    style2.Font.Size = TryParseDefault(drL.Item("LabelFontSize"), "6mm")
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
      style2.Font.Bold = True
    Else
      style2.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
      style2.Font.Italic = True
    Else
      style2.Font.Italic = False
    End If

    If InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    ' Value formatting comes from the Element* columns of this same layout row.
    Dim style3 As Style = doc.AddStyle("Descrizione", "Normal")
    style3.Font.Name = TryParseDefault(drL.Item("ElementFontName"), "Verdana")
    style3.Font.Size = TryParseDefault(drL.Item("ElementFontSize"), "3mm")
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
      style3.Font.Bold = True
    Else
      style3.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
      style3.Font.Italic = True
    Else
      style3.Font.Italic = False
    End If

    If InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    ' Same box geometry as the carrier box: borders chosen by name, padding in points, and a fixed
    ' row height.
    Dim tab As Table = ss.AddTable
    tab.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
    tab.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
    tab.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
    tab.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
    tab.BottomPadding = 2
    tab.TopPadding = 2
    tab.LeftPadding = 4
    tab.RightPadding = 4
    tab.Rows.VerticalAlignment = VerticalAlignment.Top
    tab.Rows.HeightRule = RowHeightRule.Exactly
    tab.Rows.Height = height
    tab.AddColumn(width)

    ' The label can be overridden through the Etichetta column of the layout row.
    Dim par As MigraDoc.DocumentObjectModel.Paragraph = tab.AddRow.Cells(0).AddParagraph
    par.AddFormattedText(TryParseDefault(drL.Item("Etichetta"), "Porto")).Style = "Intestazione"
    par.AddLineBreak()
    par.Style = "Descrizione"
    par.AddText(TryParse(dr.Item("PortoTrasporto"), ""))

    ' The document is prepared first, then only the table is drawn onto gfx.
    renderer.PrepareDocument()
    renderer.RenderObject(gfx, posX, posY, width, tab)
  End Sub
  ''' <summary>
  ''' Draws the transport start box. The one difference from the other two boxes is that a single
  ''' column, DataOraIniTrasp, provides both the date and the time.
  ''' </summary>
  Sub StampaDataOraInizioTrasporto(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
    Dim doc As Document = New Document
    Dim ss As Section = doc.AddSection
    Dim renderer As DocumentRenderer = New DocumentRenderer(doc)

    Dim posX As String = TryParse(drL.Item("PosX"), "")
    Dim posY As String = TryParse(drL.Item("PosY"), "")
    Dim width As String = TryParse(drL.Item("Width"), "")
    Dim height As String = TryParse(drL.Item("height"), "")
    Dim borders As String = TryParse(drL.Item("Borders"), "")

    ' The label and value styles are built the same way as in the other two methods.
    Dim style2 As Style = doc.AddStyle("Intestazione", "Heading1")
    style2.Font.Name = TryParseDefault(drL.Item("LabelFontName"), "Verdana")
    style2.Font.Size = TryParseDefault(drL.Item("LabelFontSize"), "6mm")
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
      style2.Font.Bold = True
    Else
      style2.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
      style2.Font.Italic = True
    Else
      style2.Font.Italic = False
    End If

    If InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    Dim style3 As Style = doc.AddStyle("Descrizione", "Normal")
    style3.Font.Name = TryParseDefault(drL.Item("ElementFontName"), "Verdana")
    style3.Font.Size = TryParseDefault(drL.Item("ElementFontSize"), "3mm")
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
      style3.Font.Bold = True
    Else
      style3.Font.Bold = False
    End If
    If InStr(TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
      style3.Font.Italic = True
    Else
      style3.Font.Italic = False
    End If

    If InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Left
    ElseIf InStr(TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Right
    Else
      style3.ParagraphFormat.Alignment = ParagraphAlignment.Center
    End If

    ' Box geometry and borders are again taken from the layout row.
    Dim tab As Table = ss.AddTable
    tab.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
    tab.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
    tab.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
    tab.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
    tab.BottomPadding = 2
    tab.TopPadding = 2
    tab.LeftPadding = 4
    tab.RightPadding = 4
    tab.Rows.VerticalAlignment = VerticalAlignment.Top
    tab.Rows.HeightRule = RowHeightRule.Exactly
    tab.Rows.Height = height
    tab.AddColumn(width)

    Dim par As MigraDoc.DocumentObjectModel.Paragraph = tab.AddRow.Cells(0).AddParagraph
    par.AddFormattedText(TryParseDefault(drL.Item("Etichetta"), "Data e ora di inizio trasporto")).Style = "Intestazione"
    par.AddLineBreak()
    par.Style = "Descrizione"
    ' The same field goes through both DateOutput and OraOutput, and the two results are joined by
    ' a single space, giving the date part followed by the time part.
    par.AddText(DateOutput(dr.Item("DataOraIniTrasp")) & " " & OraOutput(dr.Item("DataOraIniTrasp")))

    ' The document is prepared first, then only the table is drawn onto gfx.
    renderer.PrepareDocument()
    renderer.RenderObject(gfx, posX, posY, width, tab)
  End Sub
End Class
