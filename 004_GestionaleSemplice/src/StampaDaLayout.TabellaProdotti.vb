' Draws single layout elements of a printed document onto an existing PdfSharp XGraphics surface,
' and builds the product grid table from layout rows. Each element method reads position, size,
' border and font settings as strings from a layout DataRow. It then builds a throwaway
' one-section MigraDoc document holding a one-cell table, prepares it, and renders only that table
' at the layout's position. The line method instead draws straight onto the surface after
' converting millimetre strings to points. The product grid function reads a layout DataSet whose
' first table mixes rows of several modules, told apart by IdModulo, and adds the table to the
' section it is given.
Imports MySql.Data.MySqlClient
Imports GestionaleSemplice.Utility
Imports Ionic.Zip
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

Imports GestionaleSemplice.MessaggioInvio

Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Renders a one-cell table holding the layout row's Etichetta text at PosX and PosY, with the
    ''' cell sized by the row's Width and height.
    ''' </summary>
    Public Sub StampaGeometria(drL As DataRow, gfx As XGraphics)

        ' Each call builds its own document, renderer and styles, so nothing is shared between
        ' elements drawn on the same page.
        Dim doc As New Document
        Dim sec As Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        ' Layout values stay as unit strings such as "10mm" and are handed to MigraDoc and
        ' PdfSharp as they are; the second argument is the default passed to Utility.TryParse.
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        'il testo presente costituisce l'etichetta per una riga del piede della fattura
        Dim Style1 As Style = doc.AddStyle("Intestazione", "Heading1")
        Style1.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        Style1.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns 0 when the word is absent, so a style value like "Bold Italic" turns on
        ' both flags and any other text turns both off.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            Style1.Font.Bold = True
        Else
            Style1.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            Style1.Font.Italic = True
        Else
            Style1.Font.Italic = False
        End If
        ' Left is checked before Right, so a value containing both words aligns left; anything
        ' else, including an empty value, centres the text.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        ' This element style, with Verdana and 3mm as its defaults, is the one applied to the cell
        ' paragraph below.
        Dim Style2 As Style = doc.AddStyle("Descrizione", "Normal")
        Style2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        Style2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            Style2.Font.Bold = True
        Else
            Style2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            Style2.Font.Italic = True
        Else
            Style2.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As Table = sec.AddTable
        ' Each side is shown only when its name appears in Borders, e.g. "TopBottom" draws lines
        ' above and below but none at the sides.
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)
        ' Padding is given as plain numbers, which MigraDoc reads as points.
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' With the Exactly rule the row keeps the layout height even when the text needs more
        ' room.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        '###################################################
        '### colonna sx -DESCRIZIONE-
        '###################################################
        table.AddColumn(Width)
        '###################################################
        '### colonna sx -ETICHETTA-
        '###################################################
        Dim cellA1 As Cell = table.AddRow.Cells(0)
        ' The single column added above takes the layout Width, the same value later passed as the
        ' render width.
        Dim pA1 As Paragraph = cellA1.AddParagraph
        pA1.Style = "Descrizione"
        If Utility.TryParse(drL("Etichetta"), "") <> "" Then
            pA1.AddText(Utility.TryParse(drL("Etichetta"), ""))

        Else
            ' An empty label is replaced by one space so the paragraph always carries some text.
            pA1.AddText(" ")
        End If
        ' PrepareDocument lays out the document first; RenderObject then draws only the table at
        ' PosX and PosY onto gfx, leaving everything else on the page untouched.
        renderer.PrepareDocument()

        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub
    ''' <summary>
    ''' Draws one thin black line straight onto gfx, from the layout position across Width and down
    ''' height, without a MigraDoc document.
    ''' </summary>
    Public Sub StampaLinea(drL As DataRow, gfx As XGraphics)

        Dim doc As New Document
        Dim sec As Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        ' Each value keeps the text before its first "m", swaps a dot for a comma, and converts
        ' millimetres to points, e.g. "10mm" gives 10 * 72 / 25.4 ≈ 28.35. XWidth and XHeight hold
        ' the start X and Y, while YWidth and YHeight hold the X and Y extents.
        Dim XWidth As Double = Utility.TryParse(Left(PosX, PosX.ToString.IndexOf("m")).Replace(".", ","), 0.0) * 72 / 25.4
        Dim YWidth As Double = Utility.TryParse(Left(Width, Width.ToString.IndexOf("m")).Replace(".", ","), 0.0) * 72 / 25.4
        Dim XHeight As Double = Utility.TryParse(Left(PosY, PosY.ToString.IndexOf("m")).Replace(".", ","), 0.0) * 72 / 25.4
        Dim YHeight As Double = Utility.TryParse(Left(height, height.ToString.IndexOf("m")).Replace(".", ","), 0.0) * 72 / 25.4

        Dim DrLine As New XPen(XColors.Black)
        ' The pen is half the width of the stock black pen.
        DrLine.Width = XPens.Black.Width / 2

        ' The end point is the start plus the extents, so height "0mm" gives a horizontal line and
        ' Width "0mm" a vertical one.
        gfx.DrawLine(DrLine, XWidth, XHeight, XWidth + YWidth, XHeight + YHeight)

    End Sub
    ''' <summary>
    ''' Builds the same one-cell table as StampaGeometria. Here the text comes from the data row
    ''' dr's TestoStampa, while drL supplies position, size, borders and fonts.
    ''' </summary>
    Public Sub StampaRegimeMinimi(dr As DataRow, drL As DataRow, gfx As XGraphics)

        Dim doc As New Document
        Dim sec As Section = doc.AddSection
        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(doc)

        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim Width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")

        'il testo presente costituisce l'etichetta per una riga del piede della fattura
        Dim Style1 As Style = doc.AddStyle("Intestazione", "Heading1")
        Style1.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        Style1.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            Style1.Font.Bold = True
        Else
            Style1.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            Style1.Font.Italic = True
        Else
            Style1.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Style1.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        Dim Style2 As Style = doc.AddStyle("Descrizione", "Normal")
        Style2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        Style2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            Style2.Font.Bold = True
        Else
            Style2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            Style2.Font.Italic = True
        Else
            Style2.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            Style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim table As Table = sec.AddTable
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        '###################################################
        '### colonna sx -DESCRIZIONE-
        '###################################################
        table.AddColumn(Width)
        '###################################################
        '### colonna sx -ETICHETTA-
        '###################################################
        Dim cellA1 As Cell = table.AddRow.Cells(0)
        Dim pA1 As Paragraph = cellA1.AddParagraph
        pA1.Style = "Descrizione"
        ' No space is substituted here, so an empty TestoStampa leaves the cell paragraph without
        ' text.
        pA1.AddFormattedText(Utility.TryParse(dr("TestoStampa"), ""))

        renderer.PrepareDocument()

        ' As in StampaGeometria, the table is drawn on gfx only after PrepareDocument has run.
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub
    ''' <summary>
    ''' Builds the product grid from four module groups in the layout table: 15 gives fallback
    ''' fonts, 12 borders, 14 the heading row format, and 13 one row per column. Taking element (0)
    ''' of the module 15, 12 or 14 selection throws when the DataSet has no row for that module.
    ''' </summary>
    Private Function CreaTabellaProdotti(sec As Section, dsLayout As DataSet, doc As Document) As Table

        ' The filter is built by concatenation and reads "IdModulo = 15".
        Dim drLayouts() As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 15)
        Dim drLayout As DataRow = drLayouts(0)
        'prendo i dati dal recordset con i valori del modulo 12 che rappresenta le caratteristiche form della griglia
        Dim Borders As String = Utility.TryParse(dsLayout.Tables(0).Select("IdModulo = " & 12)(0)("Borders"), "")
        Dim table As Table = sec.AddTable
        table.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)
        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        '###################################################
        'creo le colonne della tabella prodotti con i valori presenti nel layout
        '###################################################
        Dim cont As Integer = 0
        ' Columns are created in ascending ColumnItem order; the heading loop below relies on this
        ' same order.
        For Each drCol As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 13, "ColumnItem ASC")
            Dim cd As Column = table.AddColumn(Utility.TryParse(drCol("Width"), ""))
            If InStr(Utility.TryParseDefault(drCol("TextAlign"), ""), "Left") <> 0 Then
                cd.Format.Alignment = ParagraphAlignment.Left
            ElseIf InStr(Utility.TryParseDefault(drCol("TextAlign"), ""), "Right") <> 0 Then
                cd.Format.Alignment = ParagraphAlignment.Right
            Else
                cd.Format.Alignment = ParagraphAlignment.Center
            End If

            ' A non-empty font name or size on the column row overrides module 15's value;
            ' otherwise module 15's value is used.
            If Utility.TryParse(drCol("ElementFontName"), "") <> "" Then
                cd.Format.Font.Name = Utility.TryParse(drCol("ElementFontName"), "")
            Else
                cd.Format.Font.Name = Utility.TryParse(drLayout("ElementFontName"), "")
            End If
            If Utility.TryParse(drCol("ElementFontSize"), "") <> "" Then
                cd.Format.Font.Size = Utility.TryParse(drCol("ElementFontSize"), "")
            Else
                cd.Format.Font.Size = Utility.TryParse(drLayout("ElementFontSize"), "")
            End If
            ' Line spacing is the font size plus 0.2mm, e.g. "3mm" becomes "3", then 3 + 0.2, then
            ' "3.2mm". With the Exactly rule below, every line in the column is that tall.
            If Utility.TryParse(drCol("ElementFontSize"), "") <> "" Then
                cd.Format.LineSpacing = Utility.TryParse(Left(drCol("ElementFontSize"), drCol("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            Else
                cd.Format.LineSpacing = Utility.TryParse(Left(drLayout("ElementFontSize"), drLayout("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            End If

            cd.Format.LineSpacingRule = LineSpacingRule.Exactly
            cont = cont + 1
        Next

        Dim drForm() As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 14)
        Dim dr As DataRow = drForm(0)
        'creo le righe con le etichette della tabella prodotti 
        Dim rowE As Row = table.AddRow
        ' Heading height comes from module 14, with "5mm" passed as the default.
        rowE.Height = Utility.TryParse(dr("height"), "5mm") 'aggiungo le etichette delle colonne
        ' A row marked as heading is repeated by MigraDoc at the top of each page when the table
        ' breaks across pages.
        rowE.HeadingFormat = True
        ' Heading font name, size and style come only from module 14, not from the column rows.
        rowE.Format.Font.Name = Utility.TryParse(dr("LabelFontName"), "")
        rowE.Format.Font.Size = Utility.TryParse(dr("LabelFontSize"), "")
        ' The header spacing follows the header font size set above (LabelFontSize of module 14).
        rowE.Format.LineSpacing = rowE.Format.Font.Size.Millimeter + 0.2 & "mm"
        If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Italic") <> 0 Then
            rowE.Format.Font.Italic = True
        Else
            rowE.Format.Font.Italic = False
        End If
        If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Bold") <> 0 Then
            rowE.Format.Font.Bold = True
        Else
            rowE.Format.Font.Bold = False
        End If
        cont = 0
        ' Uses the same filter and order as the column loop, so the label placed in cell cont sits
        ' over the column built from the same row.
        For Each drCol As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 13, "ColumnItem ASC")
            rowE.Cells(cont).AddParagraph(Utility.TryParse(drCol("Etichetta"), ""))
            cont = cont + 1
        Next
        ' The returned table holds only the heading row and is already attached to sec through
        ' AddTable.
        Return table
    End Function


End Class
