' Draws one framed text block of a contract onto a PdfSharp page that the caller already holds.
' The block is one of three kinds: a list of people with their licence details, a list of priced
' items, or a pickup place and date. Each routine builds its own MigraDoc document with a single
' section and a one-cell table. It takes position, size, borders, fonts and alignment from the
' layout row drL, and writes a heading from the Etichetta column followed by body text. It then
' prepares the document and draws only the table at PosX/PosY on gfx. Nothing is shared between
' calls; every routine registers the heading style "Intestazione" and the body style
' "Descrizione".
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering
Imports PdfHelper
Imports MobytSDK
Imports GsSchedulerManager
Imports Quartz
Imports Service
Imports System.Security.AccessControl
Imports PdfSharp
Imports PdfSharp.Drawing

Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Prints the people listed in dtp under the layout heading, skipping the first row of dtp, and
    ''' switches between a one-field-per-line layout and a compact one depending on how many rows
    ''' dtp holds.
    ''' </summary>
    Sub StampaContratto_Aggiuntivo(ByVal dr As DataRow, ByVal dtp As DataTable, ByVal drL As DataRow, ByVal gfx As XGraphics)
        ' Create a new MigraDoc document
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        ' Each call gets its own document, so the style names registered below, which all three
        ' routines share, never clash with each other.
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection()
        ' The renderer is created while the document is still empty; it only formats content when
        ' PrepareDocument runs at the end, after the table is complete.
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        ' Position and size stay strings and are handed to MigraDoc and PdfSharp as unit values,
        ' as with the "2mm" font size below, so the layout row is expected to carry its units.
        Dim xpos As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")
        Dim stylelabel As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("labelStyle", "normal")
        stylelabel.Font.Size = "2mm"
        stylelabel.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        stylelabel.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ' Intestazione styles the heading run taken from Etichetta; it derives from Heading1, and
        ' only font name, size, bold, italic and alignment are overridden from the Label columns
        ' of drL.
        Dim styleIntestazione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")

        ' InStr returns the 1-based match position or 0, and If treats any nonzero value as True,
        ' so "Bold Italic" sets both flags and an empty style string sets neither.
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If

        ' Left is tested before Right, so a value containing both aligns left; an empty or
        ' unrecognised value centres the heading.
        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        ' Descrizione styles the body text and is configured from the Element columns in the same
        ' way the heading is configured from the Label columns; its fallback size is 3mm against
        ' the heading's 6mm.
        Dim styleHtml As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleHtml.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        styleHtml.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")

        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            styleHtml.Font.Bold = True
        Else
            styleHtml.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            styleHtml.Font.Italic = True
        Else
            styleHtml.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If


        '*******************************************************
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable
        ' IIf with InStr turns each side name found in the Borders text into a visible edge, for
        ' example "TopBottom" draws top and bottom lines and hides both sides.
        table.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        ' Plain numbers are taken by MigraDoc as points, so each edge of the cell gets 4pt of
        ' padding inside the frame.
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        ' With Exactly, the single row keeps the configured height whatever the amount of text, so
        ' the layout height bounds the printed block.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        ' One column of the layout width holds everything; the same width is passed again to
        ' RenderObject so the drawn table matches it.
        table.AddColumn(width)

        Dim intestareHMTL As Boolean = False
        ' Because the first row is skipped, more than two rows means at least two people, which
        ' get the compact form with fields separated by spaces. Otherwise, each field goes on its
        ' own line: with 2 rows, one person prints over eight lines, and with 3 rows, two people
        ' print one line each.
        If dtp.Rows.Count > 2 Then
            intestareHMTL = False
        Else
            intestareHMTL = True
        End If

        Dim firstRow As Boolean = True
        ' All text goes into one paragraph in the only cell of the only row: the heading run, a
        ' line break, then the body.
        Dim p As MigraDoc.DocumentObjectModel.Paragraph = table.AddRow.Cells(0).AddParagraph
        ' The heading run carries its own Intestazione style, so it keeps that look after the
        ' paragraph style is changed to Descrizione in the loop.
        p.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "")).Style = "Intestazione"
        p.AddLineBreak()
        For Each drp As DataRow In dtp.Rows
            ' The first row of dtp is never printed, yet it still counts in the row total tested
            ' above.
            If firstRow Then
                'saltiamo la prima riga
                firstRow = False

            Else
                ' The paragraph style is set only inside the loop, so with fewer than two rows in
                ' dtp the paragraph keeps its default style and shows only the heading.
                p.Style = "Descrizione"
                p.AddFormattedText(Utility.TryParse(drp.Item("cognome"), "") & " " & Utility.TryParse(drp.Item("nome"), ""))
                ' This separator rule repeats after every field except the phone number: a line
                ' break in the single-person layout, a space in the compact one.
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("nato a: ")
                p.AddFormattedText(Utility.TryParse(drp.Item("natoa"), "") & " (" & Utility.TryParse(drp.Item("sigla"), "") & ")")
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("il: ")
                ' Dates of birth and both licence dates go through Utility.DateOutput, so they
                ' share one format.
                p.AddFormattedText(Utility.DateOutput(drp.Item("datanasc")))
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("Patente n°: ")
                p.AddFormattedText(Utility.TryParse(drp.Item("patnum"), ""))
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("Ril. da: ")
                p.AddFormattedText(Utility.TryParse(drp.Item("patrilda"), ""))
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("Ril. il: ")
                p.AddFormattedText(Utility.DateOutput(drp.Item("patrilascio")))
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("Scadenza: ")
                p.AddFormattedText(Utility.DateOutput(drp.Item("patscadenza")))
                If intestareHMTL Then
                    p.AddLineBreak()
                Else
                    p.AddText(" ")
                End If
                p.AddText("Tel.: ")
                p.AddFormattedText(Utility.TryParse(drp.Item("telefono"), ""))
                ' The phone number always ends with a line break, so in the compact layout each
                ' person starts on a fresh line.
                p.AddLineBreak()
            End If
        Next

        ' PrepareDocument must run before RenderObject; RenderObject then draws only the table,
        ' with its top-left corner at PosX/PosY and the layout width, onto the caller's graphics.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)
    End Sub

    ''' <summary>
    ''' Lists every row of dtp as its name followed by the gross amount. Unlike the person block, no
    ''' row is skipped, and the body style is set before the loop, so it applies even when dtp is
    ''' empty.
    ''' </summary>
    Sub StampaContratto_Optional(ByVal dtp As DataTable, ByVal drL As DataRow, ByVal gfx As XGraphics)
        ' Create a new MigraDoc document
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim xpos As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")
        Dim stylelabel As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("labelStyle", "normal")
        stylelabel.Font.Size = "2mm"
        stylelabel.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        stylelabel.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ' Styles, frame, padding and fixed row height are set up the same way as in
        ' StampaContratto_Aggiuntivo, reading the same drL columns.
        Dim styleIntestazione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")

        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        Dim styleHtml As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleHtml.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        styleHtml.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")

        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            styleHtml.Font.Bold = True
        Else
            styleHtml.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            styleHtml.Font.Italic = True
        Else
            styleHtml.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If


        '*******************************************************
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable
        table.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        table.AddColumn(width)

        ' With an empty dtp the cell holds only the heading and its line break.
        Dim p As MigraDoc.DocumentObjectModel.Paragraph = table.AddRow.Cells(0).AddParagraph
        p.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "")).Style = "Intestazione"
        p.AddLineBreak()
        p.Style = "Descrizione"
        For Each drp As DataRow In dtp.Rows
            p.AddFormattedText(Utility.TryParse(drp.Item("nome"), "") & ": ")
            ' CDec turns lordo into a Decimal before Utility.EuroOutSimbolo formats it; a DBNull
            ' or non-numeric value there throws before anything is drawn.
            p.AddFormattedText(Utility.EuroOutSimbolo(CDec(drp.Item("lordo")), ""))
            ' Each item ends with its own line break, so items stack one per line; for example,
            ' two rows give two lines under the heading.
            p.AddLineBreak()
        Next

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)
    End Sub

    ''' <summary>
    ''' Prints the pickup place and date from dr under the layout heading; this is the only routine
    ''' whose body text comes from a single row.
    ''' </summary>
    Sub StampaContratto_Ritiro(ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
        ' Create a new MigraDoc document
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim xpos As String = Utility.TryParse(drL.Item("PosX"), "")
        Dim ypos As String = Utility.TryParse(drL.Item("PosY"), "")
        Dim width As String = Utility.TryParse(drL.Item("Width"), "")
        Dim height As String = Utility.TryParse(drL.Item("height"), "")
        Dim borders As String = Utility.TryParse(drL.Item("Borders"), "")
        ' The heading and body styles are built from drL in the same way as in the other two
        ' routines.
        Dim styleIntestazione As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = Utility.TryParseDefault(drL.Item("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = Utility.TryParseDefault(drL.Item("LabelFontSize"), "6mm")

        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Bold") Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("LabelFontStyle"), ""), "Italic") Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Left") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("TextAlign"), ""), "Right") Then
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If

        Dim styleHtml As MigraDoc.DocumentObjectModel.Style = doc.AddStyle("Descrizione", "Normal")
        styleHtml.Font.Name = Utility.TryParseDefault(drL.Item("ElementFontName"), "Verdana")
        styleHtml.Font.Size = Utility.TryParseDefault(drL.Item("ElementFontSize"), "3mm")

        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Bold") Then
            styleHtml.Font.Bold = True
        Else
            styleHtml.Font.Bold = False
        End If
        If InStr(Utility.TryParse(drL.Item("ElementFontStyle"), ""), "Italic") Then
            styleHtml.Font.Italic = True
        Else
            styleHtml.Font.Italic = False
        End If

        If InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Left") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        ElseIf InStr(Utility.TryParseDefault(drL.Item("ElementTextAlign"), ""), "Right") Then
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
        Else
            styleHtml.ParagraphFormat.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End If


        '*******************************************************
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable
        table.Borders.Top.Visible = IIf(InStr(borders, "Top"), True, False)
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom"), True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left"), True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right"), True, False)
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = height
        table.AddColumn(width)

        Dim p As MigraDoc.DocumentObjectModel.Paragraph = table.AddRow.Cells(0).AddParagraph
        p.AddFormattedText(Utility.TryParseDefault(drL.Item("Etichetta"), "")).Style = "Intestazione"
        p.AddLineBreak()
        ' The body style is set before any body text is added, so both lines always use
        ' Descrizione.
        p.Style = "Descrizione"
        p.AddText("Luogo: ")
        ' The place is written as plain text, while the date goes through DateLongOutput, unlike
        ' the DateOutput used for the person dates.
        p.AddText(Utility.TryParse(dr.Item("luogoritiro"), ""))
        p.AddLineBreak()
        p.AddText("Data: ")
        p.AddText(Utility.DateLongOutput(dr.Item("dataritiro")))
        p.AddLineBreak()

        ' As in the other routines, the document is prepared first and only the table is drawn at
        ' the layout position.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, xpos, ypos, width, table)
    End Sub
End Class
