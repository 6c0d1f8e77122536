' Draws three blocks of a printed document's header onto an existing PdfSharp XGraphics surface:
' the destination address, the document type and the notes. Each block is a one-cell MigraDoc
' table placed at the position and size given by a layout row. Each method takes a data row with
' the document values and a layout row (drL) with position, size, borders, fonts, alignment and
' label. It builds its own short-lived MigraDoc document with a label style "Intestazione" and a
' body style "Descrizione", fills a single paragraph, then prepares the document and renders only
' the table at PosX/PosY. No state is shared between calls, so the blocks can be drawn in any
' order on the same gfx.
Imports GestionaleSemplice.Gestionale.BLL
Imports GestionaleSemplice.Model

Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf


Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Prints the destination block: the label, then the company name or person name, the street,
    ''' the postal code with town and province, and the phone numbers, each on its own line.
    ''' </summary>
    Public Sub StampaIndirizzoCessionario(ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As Section = doc.AddSection()
        Dim RelevantInfo As String
        Dim render As New DocumentRenderer(doc)
        ' Position and size stay as strings and go straight to the MigraDoc and PdfSharp unit
        ' types, so a layout value such as "50mm" carries its own unit.
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        ' The label style derives from Heading1, with Verdana and 6mm passed as fallbacks for an
        ' unset font name and size.
        Dim style As Style = doc.AddStyle("Intestazione", "Heading1")
        style.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        style.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns the match position, or 0 when the word is absent, and a nonzero value
        ' converts to True. A style string such as "Bold Italic" therefore sets both flags.
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            style.Font.Bold = True
        Else
            style.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            style.Font.Italic = True
        Else
            style.Font.Italic = False
        End If
        ' Left is tested before Right, and any other value, including an empty one, gives Center.
        ' For example "Right" gives Right and "" gives Center.
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' The body style derives from Normal and uses the same rules as the label style, with the
        ' Element* columns and a 3mm size fallback.
        Dim style2 As Style = doc.AddStyle("Descrizione", "Normal")
        style2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            style2.Font.Bold = True
        Else
            style2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            style2.Font.Italic = True
        Else
            style2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim tab As Table = sec.AddTable

        ' Borders is a free-form string, and each side is drawn when its name appears anywhere in
        ' it. For example "Top,Bottom" gives only horizontal rules, and an empty string draws no
        ' border.
        tab.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        tab.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        tab.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        tab.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        ' Plain numbers are read by MigraDoc as points, so each side gets 4pt of padding.
        tab.BottomPadding = 4
        tab.TopPadding = 4
        tab.LeftPadding = 4
        tab.RightPadding = 4

        tab.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly fixes the row to the layout height, so the box keeps its size whatever the
        ' amount of text.
        tab.Rows.HeightRule = RowHeightRule.Exactly
        tab.Rows.Height = height

        ' One column as wide as the layout box. The same width is passed again to RenderObject.
        tab.AddColumn(width)
        Dim parag As Paragraph = tab.AddRow.Cells(0).AddParagraph

        ' The label is formatted text carrying its own Intestazione style, so setting the
        ' paragraph style to Descrizione afterwards only affects the plain text that follows. The
        ' label falls back to "Destinazione".
        parag.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Destinazione")).Style = "Intestazione"
        parag.Style = "Descrizione"
        parag.AddLineBreak()
        ' A non-empty company name wins. Otherwise the surname and first name are joined with a
        ' space.
        If (Utility.TryParse(dr("RagSocSped"), "")) = "" Then
            RelevantInfo = Utility.TryParse(dr("cognomeSped"), "").ToString & " " & Utility.TryParse(dr("nomeSped"), "").ToString
        Else
            RelevantInfo = dr("RagSocSped").ToString
        End If
        parag.AddText(RelevantInfo)
        parag.AddLineBreak()
        parag.AddText(Utility.TryParse(dr("IndSpedizione"), "") & " ")
        parag.AddLineBreak()
        RelevantInfo = ""
        ' The postal code is followed by " - " only when present, e.g. "00100" prints "00100 - "
        ' before the town.
        Dim c As String = Utility.TryParse(dr("CapS"), "")
        If c <> "" Then
            RelevantInfo = c + " - "
            parag.AddText(RelevantInfo)
        End If

        parag.AddText(Utility.TryParse(dr("DesComuneS"), "") & " ")
        RelevantInfo = ""
        ' The province is wrapped in parentheses only when present, e.g. "RM" gives "(RM)". When
        ' it is empty, an empty string is added.
        Dim p As String = Utility.TryParse(dr("provS"), "")
        If p <> "" Then
            RelevantInfo = "(" & p & ")"
        End If
        parag.AddText(RelevantInfo)
        parag.AddLineBreak()
        RelevantInfo = ""

        ' Phone and mobile share one line. When both are empty, the line stays blank but the line
        ' break is still added.
        Dim tel As String = Utility.TryParse(dr("TelSped"), "")
        If tel <> "" Then
            RelevantInfo = "Tel: " & tel & " "
        End If

        Dim cell As String = Utility.TryParse(dr("CelSped"), "")
        If cell <> "" Then
            RelevantInfo = RelevantInfo & "Cell: " & cell & " "
        End If
        parag.AddText(RelevantInfo)
        parag.AddLineBreak()

        ' PrepareDocument must run before RenderObject. Any failure here is passed on to the
        ' caller.
        Try
            render.PrepareDocument()
            render.RenderObject(gfx, PosX, PosY, width, tab)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Draws the document-type title. As in the address block, a rendering failure here propagates
    ''' to the caller.
    ''' </summary>
    Public Sub StampaTipoDocumento(ByVal idtipologia As Integer, ByVal idtipofattura As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)


        ' Same document, style and table setup as the address block, except for the 2pt vertical
        ' padding below.
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As Section = doc.AddSection()
        Dim render As New DocumentRenderer(doc)
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        Dim style As Style = doc.AddStyle("Intestazione", "Heading1")
        style.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        style.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            style.Font.Bold = True
        Else
            style.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            style.Font.Italic = True
        Else
            style.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim style2 As Style = doc.AddStyle("Descrizione", "Normal")
        style2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            style2.Font.Bold = True
        Else
            style2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            style2.Font.Italic = True
        Else
            style2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim Tab As Table = sec.AddTable

        Tab.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        Tab.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        Tab.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        Tab.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        Tab.BottomPadding = 2
        Tab.TopPadding = 2
        Tab.LeftPadding = 4
        Tab.RightPadding = 4

        Tab.Rows.VerticalAlignment = VerticalAlignment.Top
        Tab.Rows.HeightRule = RowHeightRule.Exactly
        Tab.Rows.Height = height

        Tab.AddColumn(width)
        Dim parag As Paragraph = Tab.AddRow.Cells(0).AddParagraph
        ' Here the line break comes before the paragraph style is set. The label keeps
        ' Intestazione either way because it is separate formatted text.
        parag.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), "Tipo Documento")).Style = "Intestazione"
        parag.AddLineBreak()
        parag.Style = "Descrizione"

        ' idtipologia picks the title, and for type 1 idtipofattura picks among four invoice
        ' kinds. Values not listed, such as idtipologia 4 or idtipofattura 5, add no text, so only
        ' the label is printed.
        Select Case idtipologia
            Case 1
                Select Case idtipofattura
                    Case 1
                        parag.AddText("Fattura Fiscale ")
                    Case 2
                        parag.AddText("Fattura Accompagnatoria ")
                    Case 3
                        parag.AddText("Fattura Differita ")
                    Case 4
                        parag.AddText("Fattura di Acconto ")
                End Select

            Case 2
                ' The referenced invoice from FatturaRif is appended directly after the title
                ' text.
                parag.AddText("Nota di Credito " & dr("FatturaRif"))
            Case 3
                parag.AddText("Preventivo ")
            Case 5
                parag.AddText("Bolla di Reso " & dr("FatturaRif"))
            Case 6
                ' When the VISTIPODDT setting is true and the row has a TipoDDT, that text
                ' replaces the generic title. And evaluates both operands, and Convert.ToBoolean
                ' needs the setting to hold a boolean text such as "True" or "False".
                Dim s As Setting = New Setting("VISTIPODDT")
                If Convert.ToBoolean(s.getValore) And Utility.TryParse(dr("TipoDDT"), "") <> "" Then
                    parag.AddText(Utility.TryParse(dr("TipoDDT"), ""))
                Else
                    parag.AddText("Documento di Trasporto ")
                End If
            Case 7
                parag.AddText("Ordine Cliente ")
            Case 10
                parag.AddText("Ricevuta Fiscale ")


        End Select
        ' There is no Try block here; a rendering failure reaches the caller directly.
        render.PrepareDocument()
        render.RenderObject(gfx, PosX, PosY, width, Tab)
    End Sub
    ''' <summary>
    ''' Prints the notes block: a label followed by the document notes, cut to a fixed number of
    ''' characters.
    ''' </summary>
    Public Sub StampaNoteDocumento(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)


        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As Section = doc.AddSection()
        Dim render As New DocumentRenderer(doc)
        Dim PosX As String = Utility.TryParse(drL("PosX"), "")
        Dim PosY As String = Utility.TryParse(drL("PosY"), "")
        Dim width As String = Utility.TryParse(drL("Width"), "")
        Dim height As String = Utility.TryParse(drL("height"), "")
        Dim Borders As String = Utility.TryParse(drL("Borders"), "")
        Dim style As Style = doc.AddStyle("Intestazione", "Heading1")
        style.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
        style.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
            style.Font.Bold = True
        Else
            style.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
            style.Font.Italic = True
        Else
            style.Font.Italic = False
        End If
        If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
            style.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim style2 As Style = doc.AddStyle("Descrizione", "Normal")
        style2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
        style2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
            style2.Font.Bold = True
        Else
            style2.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
            style2.Font.Italic = True
        Else
            style2.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            style2.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim Tab As Table = sec.AddTable

        Tab.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        Tab.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        Tab.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        Tab.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)

        Tab.BottomPadding = 2
        Tab.TopPadding = 2
        Tab.LeftPadding = 4
        Tab.RightPadding = 4

        Tab.Rows.VerticalAlignment = VerticalAlignment.Top
        Tab.Rows.HeightRule = RowHeightRule.Exactly
        Tab.Rows.Height = height

        Tab.AddColumn(width)
        Dim parag As Paragraph = Tab.AddRow.Cells(0).AddParagraph
        ' An empty formatted text styled Intestazione acts as a container, so the label text added
        ' inside it inherits that style.
        Dim p1 As FormattedText = parag.AddFormattedText

        p1.Style = "Intestazione"
        Dim dimAgg As Integer = 0

        ' For type 1, a non-empty DesRifFattura setting replaces the layout label. Its length plus
        ' the trailing space is stored in dimAgg so the notes can be shortened by the same amount.
        If idtipologia = 1 Then
            Dim s As New Setting("DesRifFattura")
            If s.getValore = "" Then
                p1.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), ""))

            Else
                p1.AddFormattedText(s.getValore & " ")
                dimAgg = s.getValore.Length + 1
            End If


        Else
            p1.AddFormattedText(Utility.TryParseDefault(drL("Etichetta"), ""))

        End If
        parag.Style = "Descrizione"
        Dim note As String = Utility.TryParse(dr("note"), "")


        ' The notes are cut so that the setting label plus the notes total 370 characters. For
        ' example, a 12-character setting gives dimAgg 13 and keeps 357 note characters. A layout
        ' label is not counted, and Left returns shorter notes whole.
        parag.AddText(Left(note, 370 - dimAgg))

        ' Layout is computed first, then only the table is drawn at the layout position on the
        ' caller's graphics.
        render.PrepareDocument()
        render.RenderObject(gfx, PosX, PosY, width, Tab)
    End Sub

End Class
