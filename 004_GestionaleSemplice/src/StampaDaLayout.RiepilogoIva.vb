' Draws two boxes of a printout from layout rows: a column of VAT rates and a column of taxable
' amounts. Each box is a new MigraDoc document holding one single-column table with a heading row
' and a value row, drawn straight onto a caller-supplied XGraphics at the layout's coordinates.
' Position, size, borders, fonts and alignment come from the layout row drL. The values come from
' every row of dsProdotti.Tables(1). Two helpers estimate how many wrapped lines a text needs and
' build a font style from the layout row that matches a database column.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Math
Imports ZalmeLia
Imports System.Runtime.InteropServices.ComTypes
Imports MySql.Data.MySqlClient
Imports GestionaleSemplice.BaseType
Imports DevComponents.DotNetBar

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Estimates the printed line count of a text in tab: it splits the text on carriage returns,
    ''' measures each piece with MisuraTesto, and adds up ceil(110% of width /
    ''' DeterminaMaxWidth(tab)) over the pieces, counting a zero-width piece such as an empty line
    ''' as one line.
    ''' </summary>
    Private Function RestituisciNumeroRighe(ByVal value As String, font As Font, tab As Table) As Integer
        Dim p_Value = clearString(value)

        ' Retreive suitable strings to meassure from the text passed into this function.
        Dim testString() As String
        ' The split is on CR alone, so in a CR LF pair the LF stays at the start of the next
        ' piece.
        testString = p_Value.Split("" & Convert.ToChar(13) & "")
        Dim width As Double = 0
        Dim height As Double = 0
        Dim lunghezza As Double = 0
        Dim s As SizeF

        Dim numeroriga As Double = 0
        Dim maxwidth As Double = 0
        Dim nriga As Integer = 0
        Dim rowspanInternal As Integer = 0
        ' Measure the strings.
        For Each s2 As String In testString
            s = MisuraTesto(s2, font)
            lunghezza = Utility.tryparseDouble(s.Width, 0)
            If lunghezza > 0 Then
                maxwidth = DeterminaMaxWidth(tab)
                ' Example: a piece 150 wide in a 100-wide table gives 165/100 = 1.65, rounded up
                ' to 2; the 10% margin also turns a piece 95 wide into 2 lines (104.5/100).
                rowspanInternal = Ceiling((lunghezza * 1.1) / (maxwidth))
            Else
                rowspanInternal = 1
            End If

            nriga = nriga + rowspanInternal
        Next

        Return nriga
    End Function

    ''' <summary>
    ''' Builds the "Descrizione" style in doc from the layout row whose colonnadbprodotti equals
    ''' colonnaDB. When that row leaves font name or size empty, the value comes from the row with
    ''' IdModulo 15.
    ''' </summary>
    Private Function GetFontDaColonnaDB(doc As Document, dslayout As DataSet, ByVal colonnaDB As String) As MigraDoc.DocumentObjectModel.Style
        Dim dr As DataRow = Nothing
        ' Indexing (0) requires at least one row with IdModulo 15, because the Select result is
        ' empty otherwise.
        Dim idr As DataRow = dslayout.Tables(0).Select("IdModulo = " & 15)(0)
        Dim style1 As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        ' The first matching row wins; colonnaDB must match some row, since dr stays Nothing
        ' otherwise and every dr(...) read below depends on it.
        For Each riga As Object In dslayout.Tables(0).Rows
            If Utility.TryParse(riga("colonnadbprodotti"), "") = colonnaDB Then
                dr = riga
                Exit For
            End If
        Next

        If Utility.TryParse(dr("ElementFontName"), "") <> "" Then
            style1.Font.Name = Utility.TryParse(dr("ElementFontName"), "")
        Else
            style1.Font.Name = Utility.TryParse(idr("ElementFontName"), "")
        End If

        If Utility.TryParse(dr("ElementFontSize"), "") <> "" Then
            style1.Font.Size = Utility.TryParse(dr("ElementFontSize"), "")
        Else
            style1.Font.Size = Utility.TryParse(idr("ElementFontSize"), "")
        End If


        ' Bold and italic are switched on when either the matched row or the IdModulo 15 row names
        ' them, so the fallback row can add a style the matched row does not list.
        If InStr(Utility.TryParse(dr("ElementFontStyle"), ""), "Bold") <> 0 Or InStr(Utility.TryParse(idr("ElementFontStyle"), ""), "Bold") <> 0 Then
            style1.Font.Bold = True
        Else
            style1.Font.Bold = False
        End If
        If InStr(Utility.TryParse(dr("ElementFontStyle"), ""), "Italic") <> 0 Or InStr(Utility.TryParse(idr("ElementFontStyle"), ""), "Italic") <> 0 Then
            style1.Font.Italic = True
        Else
            style1.Font.Italic = False
        End If
        Return style1
    End Function

    ''' <summary>
    ''' Draws the VAT-rate box: a heading label (default "% Iva") above a value row with one line
    ''' per row of dsProdotti.Tables(1).
    ''' </summary>
    Public Sub StampaSubIva(idtipologia As Integer, dr As DataRow, drL As DataRow, dsProdotti As DataSet, gfx As XGraphics)
        Dim doc As New Document()
        Dim sec As Section = doc.AddSection
        Dim renderer As New DocumentRenderer(doc)
        Dim posx As String = Utility.TryParse(drL("PosX"), "")
        Dim posy As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim borders As String = Utility.TryParse(drL("Borders"), "")
        ' The rows below refer to these two styles by name, "Intestazione" for the heading and
        ' "Descrizione" for the values, so a renamed style must be renamed there too.
        Dim stileLB As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        stileLB.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        stileLB.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            stileLB.Font.Bold = True
        Else
            stileLB.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            stileLB.Font.Italic = True
        Else
            stileLB.Font.Italic = False
        End If
        ' Alignment is Left if TextAlign contains "Left", otherwise Right if it contains "Right",
        ' and Center in every other case, including an empty value.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Center

        End If

        Dim style1 As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        style1.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style1.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            style1.Font.Bold = True
        Else
            style1.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            style1.Font.Italic = True
        Else
            style1.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Center

        End If


        Dim t As Table = sec.AddTable()
        ' Borders is matched by substring, so a value such as "Top,Bottom" shows only the top and
        ' bottom edges.
        t.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4
        t.Rows.VerticalAlignment = VerticalAlignment.Top
        ' With Exactly, both rows keep the heights computed below and do not grow to fit their
        ' content.
        t.Rows.HeightRule = RowHeightRule.Exactly

        ' The single column spans the whole layout width, which is also the width passed to
        ' RenderObject.
        t.AddColumn(width)
        Dim boldRow As Row = t.AddRow
        boldRow.HeadingFormat = True

        boldRow.Style = "Intestazione"
        boldRow.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "% Iva"))
        ' The total height is the text of Height before its first "m", with dots turned into
        ' commas: "25.5mm" gives "25,5". Height must include the unit letter, because IndexOf
        ' returns -1 without it and Left is then given a negative length.
        Dim heightRow As Double = Utility.TryParse(Microsoft.VisualBasic.Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0)
        ' The heading row is the label font size in millimetres plus 2, so a 6mm label gives an
        ' 8mm row.
        Dim heightTest As Double = stileLB.Font.Size.Millimeter + 2
        boldRow.Height = Utility.TryParse(heightTest, "") + "mm"
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            boldRow.Borders.Bottom.Visible = True
        Else
            boldRow.Borders.Bottom.Visible = False
        End If


        boldRow = t.AddRow()
        boldRow.Style = "Descrizione"
        ' The value row takes the rest of the height: 25.5 - 8 = 17.5mm, so the two rows together
        ' fill the layout box.
        boldRow.Height = Utility.TryParse(heightRow - heightTest, "") + "mm"
        ' All values go into one paragraph separated by line breaks, so the table keeps exactly
        ' two rows whatever the number of products.
        Dim paraIva As Paragraph = boldRow.Cells(0).AddParagraph()

        For Each dr_ As DataRow In dsProdotti.Tables(1).Rows

            ' A row flagged FLGFCI = 1 prints the text "FCI" in place of its PIva rate.
            If Utility.TryParse(dr_("FLGFCI"), 0) = 1 Then
                paraIva.AddText("FCI")
            Else
                paraIva.AddText(Utility.tryparseDecimal(dr_("PIva"), 0D))
            End If

            paraIva.AddLineBreak()


        Next
        ' PrepareDocument lays out the document before RenderObject draws only the table on gfx at
        ' PosX/PosY with the layout width, without creating a page of its own.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, posx, posy, width, t)
    End Sub

    ''' <summary>
    ''' Builds the same two-row box as StampaSubIva, with the default label "Imponibile" and each
    ''' row's SubImponibile formatted according to TipoEtichetta.
    ''' </summary>
    Public Function StampaSubImponibile(idtipologia As Integer, dr As DataRow, drL As DataRow, dsProdotti As DataSet, gfx As XGraphics) As Decimal
        Dim doc As New Document()
        Dim sec As Section = doc.AddSection
        Dim renderer As New DocumentRenderer(doc)
        Dim posx As String = Utility.TryParse(drL("PosX"), "")
        Dim posy As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim borders As String = Utility.TryParse(drL("Borders"), "")
        Dim stileLB As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        stileLB.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        stileLB.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            stileLB.Font.Bold = True
        Else
            stileLB.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            stileLB.Font.Italic = True
        Else
            stileLB.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            stileLB.ParagraphFormat.Alignment = ParagraphAlignment.Center

        End If

        Dim style1 As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        style1.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style1.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            style1.Font.Bold = True
        Else
            style1.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            style1.Font.Italic = True
        Else
            style1.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style1.ParagraphFormat.Alignment = ParagraphAlignment.Center

        End If

        Dim t As Table = sec.AddTable()
        t.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 4
        t.RightPadding = 4
        t.Rows.VerticalAlignment = VerticalAlignment.Top
        t.Rows.HeightRule = RowHeightRule.Exactly

        t.AddColumn(width)
        Dim boldRow As Row = t.AddRow
        boldRow.HeadingFormat = True

        boldRow.Style = "Intestazione"
        boldRow.Cells(0).AddParagraph(Utility.TryParseDefault(drL("Etichetta"), "Imponibile"))
        Dim heightRow As Double = Utility.TryParse(Microsoft.VisualBasic.Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0)
        Dim heightTest As Double = stileLB.Font.Size.Millimeter + 2
        boldRow.Height = Utility.TryParse(heightTest, "") + "mm"
        If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
            boldRow.Borders.Bottom.Visible = True
        Else
            boldRow.Borders.Bottom.Visible = False
        End If


        boldRow = t.AddRow()
        boldRow.Style = "Descrizione"
        boldRow.Height = Utility.TryParse(heightRow - heightTest, "") + "mm"
        Dim paraTipo As Paragraph = boldRow.Cells(0).AddParagraph()
        Dim imponibile As Decimal = 0


        For Each dr_ As DataRow In dsProdotti.Tables(1).Rows
            ' "decimal" prints the bare number through clearString. "euro" passes the precision as
            ' the string "2". "euro2", "euro3" and "euro4" use 2, 3 and 4 decimals with the
            ' class's valuta, and any other value falls back to 4 decimals.
            Select Case drL("TipoEtichetta")
                Case "decimal"
                    paraTipo.AddText(clearString(Utility.tryparseDecimal(dr_("SubImponibile"), 0D)))
                Case "euro"
                    paraTipo.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr_("SubImponibile"), 0D), "2"))
                Case "euro2"
                    paraTipo.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr_("SubImponibile"), 0D), 2))
                Case "euro3"
                    paraTipo.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr_("SubImponibile"), 0D), 3))
                Case "euro4"
                    paraTipo.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr_("SubImponibile"), 0D), 4))
                Case Else
                    paraTipo.AddText(Utility.ValutaOutSimbolo(valuta, Utility.tryparseDecimal(dr_("SubImponibile"), 0D), 4))
            End Select

            paraTipo.AddLineBreak()


        Next
        ' Rendering works as in StampaSubIva: the table is drawn at the layout's PosX/PosY with
        ' its width on the shared gfx.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, posx, posy, width, t)
        Return imponibile
    End Function

End Class
