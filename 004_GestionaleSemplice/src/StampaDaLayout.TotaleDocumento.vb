' Draws single totals boxes onto a PDF page from a layout row. One method prints the document
' total and the other prints the sum of expenses. Both follow the same path: they read position,
' size and borders from drL and build a label style and a value style from its font fields. They
' then put a one-column table into a throwaway MigraDoc document and render only that table onto
' the caller's XGraphics at the layout position. The value text depends on the layout's
' TipoEtichetta and goes through clearString or ValutaOutSimbolo with the valuta member.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Data.OleDb

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Imports System.Text.Encoding

Imports Microsoft.Win32
Imports System.Web

Imports GestionaleSempliceDataModels
Imports GestionaleSempliceShared
Imports MySql.Data.MySqlClient
Imports GestionaleSemplice.Anagrafiche.Managers

Partial Public Class StampaDaLayout

    ''' <summary>
    ''' Prints the total of dr, read from its TotaleOrdine column, as a labelled box placed and
    ''' styled by the layout row drL.
    ''' </summary>
    Public Sub StampaTotaleDocumento(ByVal idtipologia As Integer, ByVal dr As DataRow, ByVal drL As DataRow, ByVal TotDocumento As Decimal, ByVal gfx As PdfSharp.Drawing.XGraphics)

        ' Create a new MigraDoc document
        Dim document As New Document
        Dim section As Section = document.AddSection()

        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(document)

        ' Position and size stay as text with their units, such as "30mm", and go unchanged to the
        ' table column and the final render call.
        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim Width As String = TryParse(drL("Width"), "")
        Dim Height As String = TryParse(drL("height"), "")

        ' Lists the sides to outline; only substrings of it are tested below.
        Dim borders As String = TryParse(drL("Borders"), "")

        ' Create styles
        ' Heading1 style
        Dim sStyle As Style = document.AddStyle("Intestazione", "Heading1")

        ' Use dynamic font parameters made with the designer tool
        sStyle.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        ' This size, or its 6mm default, also sets the label row height further down.
        sStyle.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")

        ' Check Bold or Italic
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            sStyle.Font.Bold = True
        Else
            sStyle.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            sStyle.Font.Italic = True
        Else
            sStyle.Font.Italic = False
        End If
        ' Check TextAlignment
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        Else
            If InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
                sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If
        End If

        ' Create styles
        Dim sStyleN As Style = document.AddStyle("Descrizione", "Normal")
        ' The value style mirrors the label style but reads the Element columns and defaults to
        ' 3mm text.
        sStyleN.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        sStyleN.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        ' Check Bold or Italic
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            sStyleN.Font.Bold = True
        Else
            sStyleN.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            sStyleN.Font.Italic = True
        Else
            sStyleN.Font.Italic = False
        End If
        ' Check TextAlignment
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Left
        Else
            If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
                sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If
        End If

        ' Create a table for Items
        Dim table As Table = section.AddTable()

        'Imposto i bordi secondo le fontpass
        table.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
        ' A side shows only when its name occurs in Borders, so "Top,Bottom" draws the two
        ' horizontal lines and no vertical ones.
        table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)

        table.BottomPadding = 2
        table.TopPadding = 2
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly keeps each row at the height set below whatever its text, which the split of the
        ' layout height into label and value rows depends on.
        table.Rows.HeightRule = RowHeightRule.Exactly

        ' Add columns to the table
        table.AddColumn(Width)

        ' The first row holds the label in the Intestazione style.
        Dim prow As Row = table.AddRow()
        prow.HeadingFormat = True
        prow.Style = "Intestazione"
        Dim etichetta As String
        ' Default label by document kind; 10 and every unlisted id get the plain "Totale ". The
        ' layout's Etichetta column is passed to TryParseDefault ahead of this default.
        Select Case idtipologia
            Case 1
                etichetta = "Totale Fattura"
            Case 2
                etichetta = "Totale Nota"
            Case 3
                etichetta = "Totale Preventivo"
            Case 5
                etichetta = "Totale Bolla"
            Case 6
                etichetta = "Totale DDT"
            Case 7
                etichetta = "Totale Ordine"
            Case 10
                etichetta = "Totale "
            Case Else
                etichetta = "Totale "
        End Select
        prow.Cells(0).AddParagraph(TryParseDefault(drL("Etichetta"), etichetta))

        ' Takes the layout height text up to its first "m" and swaps a dot for a comma before
        ' parsing, so "30.5mm" is read as "30,5".
        Dim valueH As Double = TryParse(Left(CStr(drL("Height")), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
        ' The label row is the label font size plus 2 mm, so "6mm" gives 8. The size is read
        ' from the Intestazione style, so its default and unit apply here too.
        Dim valueHT As Double = sStyle.Font.Size.Millimeter + 2

        prow.Height = TryParse(valueHT, "") & "mm"
        ' GrigliaTabella set to 1 draws a line under the label, separating it from the value.
        If TryParse(drL("GrigliaTabella"), 0) = 1 Then
            prow.Borders.Bottom.Visible = True
        Else
            prow.Borders.Bottom.Visible = False
        End If


        prow = table.AddRow()
        prow.Style = "Descrizione"
        ' The value row gets what is left of the box: Height "30mm" with a 6mm label font gives 30
        ' - 8 = 22mm.
        prow.Height = TryParse(valueH - valueHT, "") & "mm"
        ' decimal prints the number through clearString; euro2 to euro4 pass 2, 3 or 4 as
        ' ValutaOutSimbolo's third argument, while euro and any unknown type use 2.
        Select Case drL("TipoEtichetta")
            Case "decimal"
                ' The amount comes from dr's TotaleOrdine column, with 0 given to tryparseDecimal
                ' as the fallback.
                prow.Cells(0).AddParagraph(clearString(tryparseDecimal(dr("TotaleOrdine"), 0)))
            Case "euro"
                prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dr("TotaleOrdine"), 0), "2"))
            Case "euro2"
                prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dr("TotaleOrdine"), 0), 2))
            Case "euro3"
                prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dr("TotaleOrdine"), 0), 3))
            Case "euro4"
                prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dr("TotaleOrdine"), 0), 4))
            Case Else
                prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, tryparseDecimal(dr("TotaleOrdine"), 0), 2))
        End Select


        ' The document is prepared before one of its objects is rendered. Only the table is drawn,
        ' at PosX and PosY with the layout width, not a whole page.
        renderer.PrepareDocument()
        renderer.RenderObject(gfx, PosX, PosY, Width, table)

    End Sub

    ''' <summary>
    ''' Prints the gross total of the expense rows in the second table of dsSpese as a box laid out
    ''' by drL. Nothing is drawn when dsSpese is Nothing, has fewer than two tables, or its second
    ''' table is empty.
    ''' </summary>
    Public Sub StampaTotaleSpese(ByVal dr As DataRow, ByVal drL As DataRow, ByVal dsSpese As DataSet, ByVal gfx As PdfSharp.Drawing.XGraphics)
        ' Accumulates Lordo over the expense rows; it stays 0 until the checks below pass.
        Dim TotSpese As Decimal = 0
        ' Create a new MigraDoc document
        Dim document As New Document
        Dim section As Section = document.AddSection()

        Dim renderer As New MigraDoc.Rendering.DocumentRenderer(document)

        Dim PosX As String = TryParse(drL("PosX"), "")
        Dim PosY As String = TryParse(drL("PosY"), "")
        Dim Width As String = TryParse(drL("Width"), "")
        Dim Height As String = TryParse(drL("height"), "")

        Dim borders As String = TryParse(drL("Borders"), "")

        ' Create styles
        ' Heading1 style
        Dim sStyle As Style = document.AddStyle("Intestazione", "Heading1")

        ' Use dynamic font parameters made with the designer tool
        sStyle.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        sStyle.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")

        ' Check Bold or Italic
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            sStyle.Font.Bold = True
        Else
            sStyle.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            sStyle.Font.Italic = True
        Else
            sStyle.Font.Italic = False
        End If
        ' Check TextAlignment
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Left
        Else
            If InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
                sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                sStyle.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If
        End If

        ' Create styles
        Dim sStyleN As Style = document.AddStyle("Descrizione", "Normal")
        sStyleN.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        sStyleN.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        ' Check Bold or Italic
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            sStyleN.Font.Bold = True
        Else
            sStyleN.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            sStyleN.Font.Italic = True
        Else
            sStyleN.Font.Italic = False
        End If
        ' Check TextAlignment
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Left
        Else
            If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
                sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Right
            Else
                sStyleN.ParagraphFormat.Alignment = ParagraphAlignment.Center
            End If
        End If

        If Not (dsSpese Is Nothing) Then
            If dsSpese.Tables.Count > 1 Then
                If dsSpese.Tables(1).Rows.Count > 0 Then
                    ' Sums the Lordo column with 0 as tryparseDecimal's fallback, so rows of 10,
                    ' 20.5 and an unreadable value give 30.5.
                    For Each r As Object In dsSpese.Tables(1).Rows
                        TotSpese += tryparseDecimal(r("Lordo"), 0)
                    Next
                    ' Create a table for Items
                    Dim table As Table = section.AddTable()

                    'Imposto i bordi secondo le fontpass
                    table.Borders.Top.Visible = IIf(InStr(borders, "Top") <> 0, True, False)
                    table.Borders.Bottom.Visible = IIf(InStr(borders, "Bottom") <> 0, True, False)
                    table.Borders.Left.Visible = IIf(InStr(borders, "Left") <> 0, True, False)
                    table.Borders.Right.Visible = IIf(InStr(borders, "Right") <> 0, True, False)

                    table.BottomPadding = 2
                    table.TopPadding = 2
                    table.LeftPadding = 4
                    table.RightPadding = 4
                    table.Rows.VerticalAlignment = VerticalAlignment.Top
                    table.Rows.HeightRule = RowHeightRule.Exactly

                    ' Add columns to the table
                    table.AddColumn(Width)

                    Dim prow As Row = table.AddRow()
                    prow.HeadingFormat = True
                    prow.Style = "Intestazione"
                    Dim altezzaElem As String
                    ' With a label, the box is split into a label row and a value row as for the
                    ' document total. Without one, no second row is added, and the first row is
                    ' restyled below as the value row at the full layout Height.
                    If TryParse(drL("Etichetta"), "") <> "" Then
                        prow.Cells(0).AddParagraph(TryParseDefault(drL("Etichetta"), ""))
                        Dim valueH As Double = TryParse(Left(CStr(drL("Height")), drL("Height").ToString.IndexOf("m")).Replace(".", ","), 0.0)
                        Dim valueHT As Double = sStyle.Font.Size.Millimeter + 2

                        prow.Height = TryParse(valueHT, "") & "mm"
                        If TryParse(drL("GrigliaTabella"), 0) = 1 Then
                            prow.Borders.Bottom.Visible = True
                        Else
                            prow.Borders.Bottom.Visible = False
                        End If


                        prow = table.AddRow()
                        ' Same split as the document total: layout height minus label font size
                        ' plus 2mm.
                        altezzaElem = TryParse(valueH - valueHT, "") & "mm"
                    Else
                        altezzaElem = Height
                    End If
                    ' This applies either to the new value row or, when no label was given, to the
                    ' heading row itself, replacing its Intestazione style.
                    prow.Style = "Descrizione"
                    prow.Height = altezzaElem
                    ' The same format choices as the document total, applied to the summed
                    ' TotSpese.
                    Select Case drL("TipoEtichetta")
                        Case "decimal"
                            prow.Cells(0).AddParagraph(clearString(TotSpese))
                        Case "euro"
                            prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, TotSpese, "2"))
                        Case "euro2"
                            prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, TotSpese, 2))
                        Case "euro3"
                            prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, TotSpese, 3))
                        Case "euro4"
                            prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, TotSpese, 4))
                        Case Else
                            prow.Cells(0).AddParagraph(ValutaOutSimbolo(valuta, TotSpese, 2))
                    End Select

                    ' Rendering happens only inside the checks, so an empty expense set leaves the
                    ' page untouched.
                    renderer.PrepareDocument()
                    renderer.RenderObject(gfx, PosX, PosY, Width, table)
                End If
            End If
        End If
    End Sub

End Class
