' Draws two small boxed tables, expenses and contributions, straight onto a PDF page using
' MigraDoc. Positions, sizes, fonts and borders come from a layout row. Each method builds a
' throwaway MigraDoc document with a heading style and a value style, then fills a one-column
' table with a heading row and an amount row. It renders only that table at PosX/PosY on the
' caller's XGraphics and returns the printed amount. The two methods read the layout columns the
' same way and differ only in where the heading text and the amount come from.
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel.Shapes
Imports GestionaleSemplice.ClsEnum

Partial Public Class StampaDaLayout
            ''' <summary>
            ''' The heading and amount come from the first row of the first table in dsSpese. When
            ''' the dataset is Nothing, has no tables or has no rows, the heading is just "Spese",
            ''' the amount row stays blank and 0 is returned.
            ''' </summary>
            Public Function StampaSpese(idtipologia As Integer, dr As DataRow, drL As DataRow, dsSpese As DataSet, ByVal gfx As XGraphics) As Decimal
                Dim document As New Document
                Dim sezione = document.AddSection

                ' The renderer is bound to the document before any content exists, so
                ' PrepareDocument must run only after the table is complete and before
                ' RenderObject.
                Dim renderer As New MigraDoc.Rendering.DocumentRenderer(document)

                ' Position and width stay as unit-bearing strings such as "50mm" and are converted
                ' to XUnit only at render time.
                Dim Posx As String = Utility.TryParse(drL("PosX"), "")
                Dim Posy As String = Utility.TryParse(drL("PosY"), "")
                Dim width As String = Utility.TryParse(drL("Width"), "")
                Dim height As String = Utility.TryParse(drL("height"), "")
                Dim bordi As String = Utility.TryParse(drL("Borders"), "")

                ' The style names must match the strings later assigned to each row's Style,
                ' otherwise the row falls back to the default formatting.
                Dim st1 = document.AddStyle("Intestazione", "Heading1")
                st1.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
                st1.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")

                ' InStr returns the match position or 0, and any non-zero result converts to True.
                ' A value such as "Bold, Italic" therefore turns on both flags.
                If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
                    st1.Font.Bold = True
                Else
                    st1.Font.Bold = False
                End If
                If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
                    st1.Font.Italic = True
                Else
                    st1.Font.Italic = False
                End If

                ' A value containing "Left" wins over "Right". Anything else, including an empty
                ' value, centres the heading text.
                If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Left
                ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Right
                Else
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Center
                End If

                Dim st2 = document.AddStyle("Descrizione", "Normal")
                st2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
                st2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")

                If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
                    st2.Font.Bold = True
                Else
                    st2.Font.Bold = False
                End If
                If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
                    st2.Font.Italic = True
                Else
                    st2.Font.Italic = False
                End If


                ' Value-row alignment follows the same precedence as the heading: Left first, then
                ' Right, otherwise Center.
                If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Left
                ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Right
                Else
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Center
                End If

                Dim tbU = sezione.AddTable()
                ' Each side of the box is shown only if its name appears in Borders. For example,
                ' "Top,Bottom" draws only horizontal edges.
                tbU.Borders.Top.Visible = IIf(InStr(bordi, "Top"), True, False)
                tbU.Borders.Bottom.Visible = IIf(InStr(bordi, "Bottom"), True, False)
                tbU.Borders.Left.Visible = IIf(InStr(bordi, "Left"), True, False)
                tbU.Borders.Right.Visible = IIf(InStr(bordi, "Right"), True, False)
                tbU.BottomPadding = 2
                tbU.TopPadding = 2
                tbU.LeftPadding = 4
                tbU.RightPadding = 4
                tbU.Rows.VerticalAlignment = VerticalAlignment.Top
                ' With Exactly, rows keep the heights computed below instead of growing to fit
                ' their text, so the box keeps the size set in the layout.
                tbU.Rows.HeightRule = RowHeightRule.Exactly


                ' One column as wide as the whole box, so each row is a single full-width cell.
                tbU.AddColumn(width)
                Dim r As Row = tbU.AddRow()
                r.HeadingFormat = True
                r.Style = "Intestazione"

                Dim DesSpese As String = "Spese"
                If Not dsSpese Is Nothing AndAlso dsSpese.Tables.Count > 0 AndAlso dsSpese.Tables(0).Rows.Count > 0 Then
                    DesSpese = Utility.TryParse(dsSpese.Tables(0).Rows(0)("DesSpese"), "Spese")
                End If
                Dim iva As String = " (Iva incl.)"

                ' The option is upper-cased before matching, so "noivadef" also removes the " (Iva
                ' incl.)" suffix from the heading.
                If InStr(Utility.TryParseDefault(drL("CustomOption"), "").ToUpper, "NOIVADEF") Then
                    iva = ""
                End If

                r.Cells(0).AddParagraph(DesSpese & iva)


                'ALTEZZA DEL SINGOLO CAMPO PREFISSO 2
                Dim altezza As Double
                ' Height must contain an "m" unit such as "40mm"; the text
                ' before the first "m" is taken, and a dot becomes a comma before parsing.
                Dim altezzad As Double = Utility.TryParse(Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
                ' The heading row is sized from the label font: a 6mm font gives 6 + 2 = 8mm.
                Dim altezzadL As Double = st1.Font.Size.Millimeter + 2
                altezza = altezzadL
                ' With the 6mm default font this yields "8mm".
                r.Height = Utility.TryParse(altezza, "") & "mm"
                ' When GrigliaTabella is 1, a separator line is drawn under the heading row.
                If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
                    r.Borders.Bottom.Visible = True
                Else
                    r.Borders.Bottom.Visible = False
                End If


                r = tbU.AddRow()

                r.Style = "Descrizione"
                ' The value row takes whatever remains of the layout height. For example, Height
                ' "40mm" with an 8mm heading gives a 32mm value row, so together the two rows fill
                ' the box.
                r.Height = Utility.TryParse(altezzad - altezzadL, "") & "mm"
                Dim SpeseMonte As Decimal = 0
                If Not dsSpese Is Nothing AndAlso dsSpese.Tables.Count > 0 AndAlso dsSpese.Tables(0).Rows.Count > 0 Then
                    ' The amount always comes from SpeseConIva, even when NOIVADEF has hidden the
                    ' VAT note in the heading.
                    SpeseMonte = Utility.tryparseDecimal(dsSpese.Tables(0).Rows(0)("SpeseConIva"), 0.0)
                    r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, SpeseMonte, "2"))
                End If


                renderer.PrepareDocument()
                ' Only the table is drawn, with its top-left corner at PosX/PosY on the caller's
                ' page. The rest of the temporary document is never output.
                renderer.RenderObject(gfx, CType(Posx, XUnit), CType(Posy, XUnit), CType(width, XUnit), tbU)


                ' The caller receives the same amount that was printed, or 0 when no expense row
                ' existed.
                Return SpeseMonte
            End Function

            ''' <summary>
            ''' Uses the same layout handling as StampaSpese, but both the heading and the amount
            ''' come from dr rather than from a dataset. The heading shows the contribution
            ''' description and its percentage.
            ''' </summary>
            Public Function StampaContributi(idtipologia As Integer, dr As DataRow, drL As DataRow, ByVal gfx As XGraphics) As Decimal
                Dim document As New Document
                Dim sezione = document.AddSection

                Dim renderer As New MigraDoc.Rendering.DocumentRenderer(document)

                Dim Posx As String = Utility.TryParse(drL("PosX"), "")
                Dim Posy As String = Utility.TryParse(drL("PosY"), "")
                Dim width As String = Utility.TryParse(drL("Width"), "")
                Dim height As String = Utility.TryParse(drL("height"), "")
                Dim bordi As String = Utility.TryParse(drL("Borders"), "")

                Dim st1 = document.AddStyle("Intestazione", "Heading1")
                st1.Font.Name = Utility.TryParseDefault(drL("LabelFontName"), "Verdana")
                st1.Font.Size = Utility.TryParseDefault(drL("LabelFontSize"), "6mm")

                If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Bold") Then
                    st1.Font.Bold = True
                Else
                    st1.Font.Bold = False
                End If
                If InStr(Utility.TryParse(drL("LabelFontStyle"), ""), "Italic") Then
                    st1.Font.Italic = True
                Else
                    st1.Font.Italic = False
                End If

                If InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Left") Then
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Left
                ElseIf InStr(Utility.TryParseDefault(drL("TextAlign"), ""), "Right") Then
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Right
                Else
                    st1.ParagraphFormat.Alignment = ParagraphAlignment.Center
                End If

                Dim st2 = document.AddStyle("Descrizione", "Normal")
                st2.Font.Name = Utility.TryParseDefault(drL("ElementFontName"), "Verdana")
                st2.Font.Size = Utility.TryParseDefault(drL("ElementFontSize"), "3mm")

                If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Bold") Then
                    st2.Font.Bold = True
                Else
                    st2.Font.Bold = False
                End If
                If InStr(Utility.TryParse(drL("ElementFontStyle"), ""), "Italic") Then
                    st2.Font.Italic = True
                Else
                    st2.Font.Italic = False
                End If


                If InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Left") Then
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Left
                ElseIf InStr(Utility.TryParseDefault(drL("ElementTextAlign"), ""), "Right") Then
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Right
                Else
                    st2.ParagraphFormat.Alignment = ParagraphAlignment.Center
                End If

                Dim tbU = sezione.AddTable()
                tbU.Borders.Top.Visible = IIf(InStr(bordi, "Top"), True, False)
                tbU.Borders.Bottom.Visible = IIf(InStr(bordi, "Bottom"), True, False)
                tbU.Borders.Left.Visible = IIf(InStr(bordi, "Left"), True, False)
                tbU.Borders.Right.Visible = IIf(InStr(bordi, "Right"), True, False)
                tbU.BottomPadding = 2
                tbU.TopPadding = 2
                tbU.LeftPadding = 4
                tbU.RightPadding = 4
                tbU.Rows.VerticalAlignment = VerticalAlignment.Top
                tbU.Rows.HeightRule = RowHeightRule.Exactly


                tbU.AddColumn(width)
                Dim r As Row = tbU.AddRow()
                r.HeadingFormat = True
                r.Style = "Intestazione"
                ' The heading reads as the description, ": ", the ContributiVal value formatted
                ' with "2", and a trailing "%".
                r.Cells(0).AddParagraph(Utility.TryParse(dr("ContributiDes"), "") & ": " & Utility.EuroOut(dr("ContributiVal"), "2") & "%")


                'ALTEZZA DEL SINGOLO CAMPO PREFISSO 2
                Dim altezza As Double
                ' Height is parsed the same way as in StampaSpese: the text before the first "m",
                ' with dots turned into commas.
                Dim altezzad As Double = Utility.TryParse(Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
                Dim altezzadL As Double = st1.Font.Size.Millimeter + 2
                altezza = altezzadL
                ' The heading height is the label font size in millimetres plus 2, as in
                ' StampaSpese.
                r.Height = Utility.TryParse(altezza, "") & "mm"
                If Utility.TryParse(drL("GrigliaTabella"), 0) = 1 Then
                    r.Borders.Bottom.Visible = True
                Else
                    r.Borders.Bottom.Visible = False
                End If


                r = tbU.AddRow()

                r.Style = "Descrizione"
                ' The value row gets the remaining height, so both rows together match the layout
                ' Height.
                r.Height = Utility.TryParse(altezzad - altezzadL, "") & "mm"

                ' Unlike StampaSpese, the amount row is always filled, because the value is read
                ' from dr without any emptiness check.
                Dim importo = Utility.tryparseDecimal(dr("ContributiImporto"), 0.0)
                r.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, importo, "2"))

                renderer.PrepareDocument()
                ' The table is drawn at the layout position and width on the shared page graphics.
                renderer.RenderObject(gfx, CType(Posx, XUnit), CType(Posy, XUnit), CType(width, XUnit), tbU)


                ' The printed contribution amount is returned to the caller.
                Return importo
            End Function

        End Class
