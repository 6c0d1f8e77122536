' Draws layout-driven blocks of a printed document as small MigraDoc tables onto a PDFsharp
' XGraphics supplied by the caller. Each method builds its own throwaway Document and section, and
' defines two named styles from the layout row's font, style and alignment columns: "Intestazione"
' for the label row and "Descrizione" for the value row. It then adds one table whose borders,
' column widths and row heights come from that same layout row. The first method prints a single
' value taken from a serialized extra-fields column; the second prints the withholding
' description, the total withheld and the amount due side by side. Both call PrepareDocument
' before RenderObject, so the table is laid out before it is drawn at PosX/PosY with the layout
' width.
Imports MySql.Data.MySqlClient
Imports GestionaleSempliceDataModels
Imports System.Drawing
Imports System.Drawing.Imaging
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports System.Web
Imports DynDataValues

Partial Public Class StampaDaLayout
    ''' <summary>
    ''' Draws one extra field of a record as a one-column table: an optional label row, then a value
    ''' row. Nothing happens when drOF is Nothing. If the value cannot be read or formatted, a
    ''' message is shown and the method returns before anything is drawn.
    ''' </summary>
    Public Sub StampaOtherFields(drOF As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)
        If drOF IsNot Nothing Then
            Dim tableOtherFields As MigraDoc.DocumentObjectModel.Document = New MigraDoc.DocumentObjectModel.Document
            Dim sectionOtherFields As MigraDoc.DocumentObjectModel.Section
            sectionOtherFields = tableOtherFields.AddSection
            Dim renOtherFields As MigraDoc.Rendering.DocumentRenderer
            renOtherFields = New MigraDoc.Rendering.DocumentRenderer(tableOtherFields)

            ' Position, size and border settings stay as the layout's text, e.g. "50mm", and are
            ' handed to MigraDoc and the renderer in that form.
            Dim X = TryParse(drL("PosX"), "")
            Dim Y = TryParse(drL("PosY"), "")
            Dim Width = TryParse(drL("Width"), "")
            Dim height = TryParse(drL("height"), "")
            Dim Borders = TryParse(drL("Borders"), "")
            Dim myStyleOF As MigraDoc.DocumentObjectModel.Style
            ' Style for the label row, based on Heading1; rows refer to it by the name
            ' "Intestazione".
            myStyleOF = tableOtherFields.AddStyle("Intestazione", "Heading1")
            myStyleOF.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
            myStyleOF.Font.Size = CType(TryParseDefault(drL("LabelFontSize"), "6mm"), Unit)
            ' InStr returns 0 when the word is absent, so a style text such as "Bold Italic" turns
            ' on both flags, and an empty text turns both off.
            If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
                myStyleOF.Font.Bold = True
            Else
                myStyleOF.Font.Bold = False
            End If
            If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
                myStyleOF.Font.Italic = True
            Else
                myStyleOF.Font.Italic = False
            End If
            ' Left is tested before Right; any other or empty value centers the text.
            If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
                myStyleOF.ParagraphFormat.Alignment = ParagraphAlignment.Left
            ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
                myStyleOF.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                myStyleOF.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If

            Dim myStyleDescOF As MigraDoc.DocumentObjectModel.Style
            ' Style for the value row, based on Normal, with a smaller default size of "3mm".
            myStyleDescOF = tableOtherFields.AddStyle("Descrizione", "Normal")
            myStyleDescOF.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
            myStyleDescOF.Font.Size = CType(TryParseDefault(drL("ElementFontSize"), "3mm"), Unit)
            If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
                myStyleDescOF.Font.Bold = True
            Else
                myStyleDescOF.Font.Bold = False
            End If
            If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
                myStyleDescOF.Font.Italic = True
            Else
                myStyleDescOF.Font.Italic = False
            End If
            If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
                myStyleDescOF.ParagraphFormat.Alignment = ParagraphAlignment.Left
            ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
                myStyleDescOF.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                myStyleDescOF.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If
            Dim tabOtherFields As MigraDoc.DocumentObjectModel.Tables.Table
            tabOtherFields = sectionOtherFields.AddTable


            ' A side is shown when its name appears anywhere in the Borders text, so "TopBottom"
            ' draws both horizontal lines and an empty text draws none.
            tabOtherFields.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
            tabOtherFields.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
            tabOtherFields.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
            tabOtherFields.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)
            tabOtherFields.BottomPadding = CType(2, Unit)
            tabOtherFields.TopPadding = CType(2, Unit)
            tabOtherFields.LeftPadding = CType(4, Unit)
            tabOtherFields.RightPadding = CType(4, Unit)
            tabOtherFields.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
            ' Exactly fixes each row at its Height, so the label and value rows together fill the
            ' layout height instead of growing with their content.
            tabOtherFields.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
            tabOtherFields.AddColumn(CType(Width, Unit))

            Dim rowOtherFields As MigraDoc.DocumentObjectModel.Tables.Row = tabOtherFields.AddRow
            rowOtherFields.HeadingFormat = True
            rowOtherFields.Style = "Intestazione"
            ' With a label, the layout height is split: the label row gets the label font size
            ' plus 2 mm and the value row gets the rest. Without a label, the single row keeps the
            ' layout height unchanged.
            If TryParse(drL("Etichetta"), "") <> "" Then
                rowOtherFields.Cells(0).AddParagraph(TryParseDefault(drL("Etichetta"), ""))
                ' Takes the text before the first "m" and swaps the dot for a comma before
                ' parsing, so "20.5mm" is read from "20,5". Example: height "20mm" with label size
                ' "6mm" gives an 8 mm label row and a 12 mm value row.
                Dim heightTotal As Double = TryParse(Strings.Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
                Dim heightText As Double = myStyleOF.Font.Size.Millimeter + 2
                rowOtherFields.Height = TryParse(heightText, "") & "mm"
                ' GrigliaTabella = 1 draws a line between the label row and the value row.
                If TryParse(drL("GrigliaTabella"), 0) = 1 Then
                    rowOtherFields.Borders.Bottom.Visible = True
                Else
                    rowOtherFields.Borders.Bottom.Visible = False
                End If

                rowOtherFields = tabOtherFields.AddRow
                height = TryParse(heightTotal - heightText, "") & "mm"
            End If
            ' This is the second row when there is a label, or the only row when there is none.
            rowOtherFields.Style = "Descrizione"
            rowOtherFields.Height = height
            Dim dd As DynDataValue
            dd = New DynDataValue()
            ' The record's OtherFields column holds the extra fields in serialized form. The
            ' DynDataValue is indexed by the layout's column name, upper-cased.
            dd.Serialized = CType(drOF("OtherFields"), String)

            Dim nomeColonna As String = TryParse(drL("ColonnaDBProdotti"), "").ToUpper
            Try

                ' TipoEtichetta chooses how the value is formatted. The euro variants differ only
                ' in the decimals argument, and any unlisted kind adds the raw value.
                Select Case drL("TipoEtichetta")
                    Case "stringa"
                        rowOtherFields.Cells(0).AddParagraph(clearString(dd(nomeColonna)))
                    Case "decimal"
                        rowOtherFields.Cells(0).AddParagraph(CStr(Utility.tryparseDecimal(dd(nomeColonna), 0)))
                    Case "euro"
                        rowOtherFields.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, (dd(nomeColonna)), "2"))
                    Case "euro2"
                        rowOtherFields.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, (dd(nomeColonna)), 2))
                    Case "euro3"
                        rowOtherFields.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, (dd(nomeColonna)), 3))
                    Case "euro4"
                        rowOtherFields.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, (dd(nomeColonna)), 4))
                    Case "data"
                        rowOtherFields.Cells(0).AddParagraph(DateOutput(dd(nomeColonna)))
                    Case Else
                        rowOtherFields.Cells(0).AddParagraph(dd(nomeColonna))
                End Select
            Catch ex As Exception
                MsgBox("Si è verificato un errore: campo " & nomeColonna & " non stampato perché non specificato o inesistente." & vbCrLf & " Contattare l'amministratore di sistema.", MsgBoxStyle.Critical, "Eccezione")
                Return
            End Try

            ' PrepareDocument lays out the document so that RenderObject can then draw just the
            ' table at X, Y with the given width on the caller's page.
            renOtherFields.PrepareDocument()
            renOtherFields.RenderObject(gfx, X, Y, Width, tabOtherFields)
        End If
    End Sub
    ''' <summary>
    ''' Prints the withholding-tax block as a two-column table. The heading row shows the
    ''' withholding description and taxable amount next to "Totale Dovuto", and the second row shows
    ''' the total withheld and the amount due. Amounts come from dr; all geometry and fonts come
    ''' from the layout row drL. idtipologia is not read here.
    ''' </summary>
    Public Sub StampaRitenutaAcconto(idtipologia As Integer, dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)

        Dim document As MigraDoc.DocumentObjectModel.Document = New MigraDoc.DocumentObjectModel.Document
        Dim section As MigraDoc.DocumentObjectModel.Section = document.AddSection
        Dim ren As MigraDoc.Rendering.DocumentRenderer
        ren = New MigraDoc.Rendering.DocumentRenderer(document)

        Dim X = TryParse(drL("PosX"), "")
        Dim Y = TryParse(drL("PosY"), "")
        Dim Width = TryParse(drL("Width"), "")
        Dim height = TryParse(drL("height"), "")
        Dim Borders = TryParse(drL("Borders"), "")

        Dim myStyle As MigraDoc.DocumentObjectModel.Style
        myStyle = document.AddStyle("Intestazione", "Heading1")
        myStyle.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        myStyle.Font.Size = CType(TryParseDefault(drL("LabelFontSize"), "6mm"), Unit)
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            myStyle.Font.Bold = True
        Else
            myStyle.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            myStyle.Font.Italic = True
        Else
            myStyle.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            myStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim myStyleDesc As MigraDoc.DocumentObjectModel.Style
        myStyleDesc = document.AddStyle("Descrizione", "Normal")
        myStyleDesc.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        myStyleDesc.Font.Size = CType(TryParseDefault(drL("ElementFontSize"), "3mm"), Unit)
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            myStyleDesc.Font.Bold = True
        Else
            myStyleDesc.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            myStyleDesc.Font.Italic = True
        Else
            myStyleDesc.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            myStyleDesc.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            myStyleDesc.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            myStyleDesc.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If
        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table
        tab = section.AddTable


        tab.Borders.Top.Visible = IIf(InStr(Borders, "Top") <> 0, True, False)
        tab.Borders.Bottom.Visible = IIf(InStr(Borders, "Bottom") <> 0, True, False)
        tab.Borders.Left.Visible = IIf(InStr(Borders, "Left") <> 0, True, False)
        tab.Borders.Right.Visible = IIf(InStr(Borders, "Right") <> 0, True, False)
        tab.BottomPadding = CType(2, Unit)
        tab.TopPadding = CType(2, Unit)
        tab.LeftPadding = CType(4, Unit)
        tab.RightPadding = CType(4, Unit)
        tab.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top
        tab.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        ' The numeric width in millimetres is split 60/40 between the two columns; for example,
        ' "50mm" gives columns of 30mm and 20mm.
        Dim wid As Double = TryParse(Strings.Left(drL("Width"), drL("Width").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        tab.AddColumn(CType(TryParse(wid * 0.6, "") & "mm", Unit))
        tab.AddColumn(CType(TryParse(wid * 0.4, "") & "mm", Unit))

        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = tab.AddRow
        row.HeadingFormat = True
        row.Style = "Intestazione"
        Dim terms As String
        ' Heading text, for example "Ritenuta: <RitenutaDes> su 1000" when ImponibileRitenuta is
        ' 1000.
        terms = "Ritenuta: " & TryParse(dr("RitenutaDes"), "") & " su " & Utility.tryparseDecimal(dr("ImponibileRitenuta"), 0)
        row.Cells(0).AddParagraph(terms)
        row.Cells(1).AddParagraph("Totale Dovuto")
        ' Same split as in the extra-fields block: the heading row is the heading font size plus 2
        ' mm, and the amounts row takes the rest of the layout height. With "6mm" and "15mm", that
        ' gives 8 mm and 7 mm.
        Dim heightTotal As Double = TryParse(Strings.Left(drL("Height"), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        Dim heightText As Double = myStyle.Font.Size.Millimeter + 2
        row.Height = TryParse(heightText, "") & "mm"
        ' GrigliaTabella = 1 draws a line under the heading row.
        If TryParse(drL("GrigliaTabella"), 0) = 1 Then
            row.Borders.Bottom.Visible = True
        Else
            row.Borders.Bottom.Visible = False
        End If

        row = tab.AddRow
        row.Style = "Descrizione"
        row.Height = TryParse(heightTotal - heightText, "") & "mm"

        ' Every kind prints both amounts. Unlisted kinds, such as "stringa" or "data", fall to the
        ' same two-decimal call used for "euro2".
        Select Case drL("TipoEtichetta")
            Case "decimal"
                row.Cells(0).AddParagraph(clearString((Utility.tryparseDecimal(dr("TotaleRitenuta"), 0))))
                row.Cells(1).AddParagraph(clearString((Utility.tryparseDecimal(dr("Dovuto"), 0))))
            Case "euro"
                row.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("TotaleRitenuta"), 0)), "2"))
                row.Cells(1).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("Dovuto"), 0)), "2"))
            Case "euro2"
                row.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("TotaleRitenuta"), 0)), 2))
                row.Cells(1).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("Dovuto"), 0)), 2))
            Case "euro3"
                row.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("TotaleRitenuta"), 0)), 3))
                row.Cells(1).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("Dovuto"), 0)), 3))
            Case "euro4"
                row.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("TotaleRitenuta"), 0)), 4))
                row.Cells(1).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("Dovuto"), 0)), 4))
            Case Else
                row.Cells(0).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("TotaleRitenuta"), 0)), 2))
                row.Cells(1).AddParagraph(Utility.ValutaOutSimbolo(valuta, (Utility.tryparseDecimal(dr("Dovuto"), 0)), 2))
        End Select


        ' Same order as in the first method: prepare the document, then draw only the table at the
        ' layout position.
        ren.PrepareDocument()
        ren.RenderObject(gfx, X, Y, Width, tab)

    End Sub
End Class
