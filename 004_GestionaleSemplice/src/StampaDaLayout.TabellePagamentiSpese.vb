' Builds two MigraDoc tables, one for payments and one for expenses, whose columns, fonts,
' alignment and borders all come from rows of a layout DataSet. Both functions take the same
' steps. They read a default row and a table-border row, add one column per column row sorted by
' ColumnItem, and can add a header row holding each column's Etichetta. They differ only in the
' IdModulo values they filter on: 43, 44 and 45 for payments, 46, 47 and 48 for expenses. Each
' table is added to the given section and returned without data rows.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Shapes
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Fields
Imports GestionaleSempliceDataModels.TaldeTorLogic.Entity.Crm
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.VallaFenLogic.Entity
Imports GestionaleSempliceDataModels.TaldeTorLogic.Entity


Partial Public Class StampaDaLayout


#Region "Tabelle"


    ''' <summary>
    ''' dsLayout.Tables(0) must hold at least one row for IdModulo 43 and one for 45, because the
    ''' first match of Select is indexed directly and an empty result throws.
    ''' </summary>
    Private Function CreaTabellaPagamenti(ByVal sec As Section, ByVal dsLayout As DataSet, ByVal doc As Document, ByVal intestazione As Boolean) As Table

        ' The IdModulo 45 row gives the fallback font name and size for column rows that leave
        ' them blank, and it also formats the header row.
        Dim drLayout As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 45)(0)
        Dim borderTabella As String = Utility.TryParse(dsLayout.Tables(0).Select("IdModulo = " & 43)(0)("Borders"), "")


        Dim t As Table = sec.AddTable()
        ' InStr returns 0 when the word is absent, so a side is visible only if its name appears
        ' anywhere in the text. For example, "TopBottom" shows the top and bottom lines and hides
        ' the left and right ones.
        t.Borders.Top.Visible = IIf(InStr(borderTabella, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(borderTabella, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(borderTabella, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(borderTabella, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 2
        t.RightPadding = 2

        Dim cont As Integer = 0
        Dim c As Column
        ' Sorting by ColumnItem fixes the column order. The header loop below repeats this exact
        ' query and relies on the same order to put each label over its column.
        For Each drColonne As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 44, "ColumnItem ASC")
            ' Width is text such as "30mm", converted to a MigraDoc Unit.
            c = t.AddColumn(CType(Utility.TryParse(drColonne("Width"), ""), Unit))

            ' The italic and bold flags are set both ways, so a column whose style text lacks the
            ' word is set to regular.
            If InStr(Utility.TryParse(drColonne("ElementFontStyle"), ""), "Italic") <> 0 Then
                c.Format.Font.Italic = True
            Else
                c.Format.Font.Italic = False
            End If
            If InStr(Utility.TryParse(drColonne("ElementFontStyle"), ""), "Bold") <> 0 Then
                c.Format.Font.Bold = True
            Else
                c.Format.Font.Bold = False
            End If

            ' Left is tested before Right, so a value containing both words aligns left. A value
            ' with neither word, including an empty one, is centered.
            If InStr(Utility.TryParseDefault(drColonne("TextAlign"), ""), "Left") <> 0 Then
                c.Format.Alignment = ParagraphAlignment.Left
            ElseIf InStr(Utility.TryParseDefault(drColonne("TextAlign"), ""), "Right") <> 0 Then
                c.Format.Alignment = ParagraphAlignment.Right
            Else
                c.Format.Alignment = ParagraphAlignment.Center
            End If

            ' A column's own font name is used when it is non-empty, otherwise the IdModulo 45
            ' row's name is used. Font size below follows the same rule.
            If Utility.TryParse(drColonne("ElementFontName"), "") <> "" Then
                c.Format.Font.Name = Utility.TryParse(drColonne("ElementFontName"), "")
            Else
                c.Format.Font.Name = Utility.TryParse(drLayout("ElementFontName"), "")
            End If

            If Utility.TryParse(drColonne("ElementFontSize"), "") <> "" Then
                c.Format.Font.Size = Utility.TryParse(drColonne("ElementFontSize"), "")
            Else
                c.Format.Font.Size = Utility.TryParse(drLayout("ElementFontSize"), "")
            End If

            ' Line spacing comes from the same font-size text. The part before the first "m" is
            ' kept, dots become commas to match a comma decimal separator, and 0.2 is added before
            ' "mm" is appended. For "3.5mm", IndexOf("m") is 3, Left gives "3.5", that becomes
            ' "3,5", and 3.5 + 0.2 = 3.7 is joined with "mm". Size text with no "m" makes IndexOf
            ' return -1, and Left then throws.
            If Utility.TryParse(drColonne("ElementFontSize"), "") <> "" Then
                c.Format.LineSpacing = Utility.TryParse(Left(drColonne("ElementFontSize"), drColonne("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            Else
                c.Format.LineSpacing = Utility.TryParse(Left(drLayout("ElementFontSize"), drLayout("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            End If
            ' Exactly holds each line at the computed height rather than letting it grow to fit
            ' the font.
            c.Format.LineSpacingRule = LineSpacingRule.Exactly

            ' Column borders use the column row's own "borders" text with the same substring test
            ' as the table borders.
            c.Borders.Left.Visible = IIf(InStr(drColonne("borders"), "Left") <> 0, True, False)
            c.Borders.Right.Visible = IIf(InStr(drColonne("borders"), "Right") <> 0, True, False)
            c.Borders.Top.Visible = IIf(InStr(drColonne("borders"), "Top") <> 0, True, False)
            c.Borders.Bottom.Visible = IIf(InStr(drColonne("borders"), "Bottom") <> 0, True, False)

            cont += 1
        Next


        If intestazione = True Then
            Dim dr As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 45)(0)
            Dim r As Row = t.AddRow()
            r.Height = Utility.TryParse(dr("height"), "5mm")
            ' HeadingFormat makes MigraDoc repeat this row at the top of each page when the table
            ' breaks across pages.
            r.HeadingFormat = True
            ' Header font name, size and style come from the Label fields of the IdModulo 45 row,
            ' so all header cells share one font.
            r.Format.Font.Name = Utility.TryParse(dr("LabelFontName"), "")
            r.Format.Font.Size = Utility.TryParse(dr("LabelFontSize"), "")
            r.Format.LineSpacing = Utility.TryParse(Left(dr("ElementFontSize"), dr("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"

            If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Italic") <> 0 Then
                r.Format.Font.Italic = True
            Else
                r.Format.Font.Italic = False
            End If

            If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Bold") <> 0 Then
                r.Format.Font.Bold = True
            Else
                r.Format.Font.Bold = False
            End If

            ' Cells(cont) lines up because the row has one cell per column added above, and both
            ' loops walk the same sorted rows.
            cont = 0
            For Each drColonne As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 44, "ColumnItem ASC")
                r.Cells(cont).AddParagraph(Utility.TryParse(drColonne("Etichetta"), ""))
                ' Every header cell takes its borders from the IdModulo 45 row, whatever each
                ' column's own border text says.
                r.Cells(cont).Borders.Left.Visible = IIf(InStr(dr("borders"), "Left") <> 0, True, False)
                r.Cells(cont).Borders.Right.Visible = IIf(InStr(dr("borders"), "Right") <> 0, True, False)
                r.Cells(cont).Borders.Top.Visible = IIf(InStr(dr("borders"), "Top") <> 0, True, False)
                r.Cells(cont).Borders.Bottom.Visible = IIf(InStr(dr("borders"), "Bottom") <> 0, True, False)
                cont += 1
            Next

        End If

        Return t

    End Function


    ''' <summary>
    ''' Builds the table the same way as CreaTabellaPagamenti. IdModulo 46 gives the table borders,
    ''' 47 the column rows, and 48 the fallback fonts and header row. Rows for 46 and 48 must exist,
    ''' or the direct (0) index throws.
    ''' </summary>
    Private Function CreaTabellaSpese(ByVal sec As Section, ByVal dsLayout As DataSet, ByVal doc As Document, ByVal intestazione As Boolean) As Table

        Dim drLayout As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 48)(0)
        Dim borderTabella As String = Utility.TryParse(dsLayout.Tables(0).Select("IdModulo = " & 46)(0)("Borders"), "")

        Dim t As Table = sec.AddTable()
        t.Borders.Top.Visible = IIf(InStr(borderTabella, "Top") <> 0, True, False)
        t.Borders.Bottom.Visible = IIf(InStr(borderTabella, "Bottom") <> 0, True, False)
        t.Borders.Left.Visible = IIf(InStr(borderTabella, "Left") <> 0, True, False)
        t.Borders.Right.Visible = IIf(InStr(borderTabella, "Right") <> 0, True, False)
        t.BottomPadding = 2
        t.TopPadding = 2
        t.LeftPadding = 2
        t.RightPadding = 2

        Dim cont As Integer = 0
        Dim c As Column
        For Each drColonne As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 47, "ColumnItem ASC")
            c = t.AddColumn(CType(Utility.TryParse(drColonne("Width"), ""), Unit))

            If InStr(Utility.TryParse(drColonne("ElementFontStyle"), ""), "Italic") <> 0 Then
                c.Format.Font.Italic = True
            Else
                c.Format.Font.Italic = False
            End If
            If InStr(Utility.TryParse(drColonne("ElementFontStyle"), ""), "Bold") <> 0 Then
                c.Format.Font.Bold = True
            Else
                c.Format.Font.Bold = False
            End If

            If InStr(Utility.TryParseDefault(drColonne("TextAlign"), ""), "Left") <> 0 Then
                c.Format.Alignment = ParagraphAlignment.Left
            ElseIf InStr(Utility.TryParseDefault(drColonne("TextAlign"), ""), "Right") <> 0 Then
                c.Format.Alignment = ParagraphAlignment.Right
            Else
                c.Format.Alignment = ParagraphAlignment.Center
            End If

            If Utility.TryParse(drColonne("ElementFontName"), "") <> "" Then
                c.Format.Font.Name = Utility.TryParse(drColonne("ElementFontName"), "")
            Else
                c.Format.Font.Name = Utility.TryParse(drLayout("ElementFontName"), "")
            End If

            If Utility.TryParse(drColonne("ElementFontSize"), "") <> "" Then
                c.Format.Font.Size = Utility.TryParse(drColonne("ElementFontSize"), "")
            Else
                c.Format.Font.Size = Utility.TryParse(drLayout("ElementFontSize"), "")
            End If

            ' Same derivation as for payments: "4mm" gives "4", plus 0.2, so 4.2 followed by "mm".
            If Utility.TryParse(drColonne("ElementFontSize"), "") <> "" Then
                c.Format.LineSpacing = Utility.TryParse(Left(drColonne("ElementFontSize"), drColonne("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            Else
                c.Format.LineSpacing = Utility.TryParse(Left(drLayout("ElementFontSize"), drLayout("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"
            End If
            c.Format.LineSpacingRule = LineSpacingRule.Exactly

            c.Borders.Left.Visible = IIf(InStr(drColonne("borders"), "Left") <> 0, True, False)
            c.Borders.Right.Visible = IIf(InStr(drColonne("borders"), "Right") <> 0, True, False)
            c.Borders.Top.Visible = IIf(InStr(drColonne("borders"), "Top") <> 0, True, False)
            c.Borders.Bottom.Visible = IIf(InStr(drColonne("borders"), "Bottom") <> 0, True, False)

            cont += 1
        Next


        ' When intestazione is True, the IdModulo 48 row styles a header that is marked to repeat
        ' on each page.
        If intestazione = True Then
            Dim dr As DataRow = dsLayout.Tables(0).Select("IdModulo = " & 48)(0)
            Dim r As Row = t.AddRow()
            r.Height = Utility.TryParse(dr("height"), "5mm")
            r.HeadingFormat = True
            r.Format.Font.Name = Utility.TryParse(dr("LabelFontName"), "")
            r.Format.Font.Size = Utility.TryParse(dr("LabelFontSize"), "")
            r.Format.LineSpacing = Utility.TryParse(Left(dr("ElementFontSize"), dr("ElementFontSize").ToString.IndexOf("m")).Replace(".", ","), 0.0) + 0.2 & "mm"

            If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Italic") <> 0 Then
                r.Format.Font.Italic = True
            Else
                r.Format.Font.Italic = False
            End If
            If InStr(Utility.TryParse(dr("LabelFontStyle"), ""), "Bold") <> 0 Then
                r.Format.Font.Bold = True
            Else
                r.Format.Font.Bold = False
            End If

            cont = 0
            ' Labels come from each column row's Etichetta in ColumnItem order. cont matches the
            ' index of the cell created for that row.
            For Each drColonne As DataRow In dsLayout.Tables(0).Select("IdModulo = " & 47, "ColumnItem ASC")
                r.Cells(cont).AddParagraph(Utility.TryParse(drColonne("Etichetta"), ""))
                r.Cells(cont).Borders.Left.Visible = IIf(InStr(dr("borders"), "Left") <> 0, True, False)
                r.Cells(cont).Borders.Right.Visible = IIf(InStr(dr("borders"), "Right") <> 0, True, False)
                r.Cells(cont).Borders.Top.Visible = IIf(InStr(dr("borders"), "Top") <> 0, True, False)
                r.Cells(cont).Borders.Bottom.Visible = IIf(InStr(dr("borders"), "Bottom") <> 0, True, False)
                cont += 1
            Next

        End If

        Return t

    End Function

#End Region



End Class
