' Builds a one-page PDF summary of a VAT (IVA) settlement from pipe-delimited strings, then saves
' and opens it. StampaProspetto creates a PdfSharp page and draws MigraDoc objects onto its
' graphics at fixed coordinates through a DocumentRenderer: the title, the summary table and,
' through printfooter, the page footer. The Stampa helper draws the logo and issuer header.
' numeroPagina is seeded from startpage and advanced by printfooter, which adds its paragraph to
' the same section after the table.
Imports GestionaleSempliceDataModels
Imports JalleNor
Imports License
Imports MigraDoc.DocumentObjectModel
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Public Class StampaProsLiqIVA
    ''' <summary>
    ''' Top offset for the title; the header sits at Yrow + 30, and the footer is placed Yrow + 10
    ''' above the page bottom.
    ''' </summary>
    Dim Yrow As Double = 30

    Property numeroPagina As Integer = 1
    Dim PagineTot As Integer = 2
    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0

    Dim XNFatt As Double = 30

    ''' <summary>
    ''' Both paths are read from ClsCurrent when the instance is created; the image path is checked
    ''' for existence before the logo is drawn.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale

    Dim mydoc As PdfSharp.Pdf.PdfDocument
    Dim mypag As PdfSharp.Pdf.PdfPage
    Dim mygfx As PdfSharp.Drawing.XGraphics

    Dim XIndirizzo As Double = 320

    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30

    Dim logoH As Integer = 100

    Dim wIntCed As Double = 265
    Dim wIntCes As Double = 260

    Dim wlogo As Double = 0

    ''' <summary>
    ''' Each amount string is "label|amount", with the amount at index 1; saldo and totIva add a
    ''' third field where "deb" selects the debit column and anything else the credit column. An
    ''' empty proR, acc, saldo, magg or daVers skips its row, while ivaDeb, ivaCred and totIva are
    ''' always split and indexed.
    ''' </summary>
    Public Sub StampaProspetto(ivaDeb As String, ivaCred As String, proR As String, acc As String,
                               saldo As String, totIva As String, magg As String, daVers As String,
                                fileSalv As String, elem As String,
                                   startpage As UInt16)
        Dim fontSize As Integer = 10
        '///Creazione file
        mydoc = New PdfSharp.Pdf.PdfDocument
        mypag = mydoc.AddPage
        mygfx = XGraphics.FromPdfPage(mypag)
        '/////////
        Dim doc As MigraDoc.DocumentObjectModel.Document = New Document()
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection()
        Dim render As MigraDoc.Rendering.DocumentRenderer = New MigraDoc.Rendering.DocumentRenderer(doc)

        ' Replaces the property's default of 1, so the footer numbering starts from the caller's
        ' value.
        numeroPagina = startpage

        Dim titolo As Paragraph = sec.AddParagraph
        titolo.Format.Alignment = ParagraphAlignment.Right

        titolo.AddFormattedText("Prospetto liquidazione IVA " + elem.Replace("|", " "), TextFormat.Underline)
        render.PrepareDocument()
        render.RenderObject(mygfx, XmargineS, Yrow, mygfx.PageSize.Width - XmargineS - XmargineD, titolo)

        Dim sp As Stampa = New Stampa

        If System.IO.File.Exists(immagine) Then
            ' The returned logo width shifts the header right; with no image file wlogo stays 0
            ' and the header starts at XmargineS + 10.
            wlogo = sp.StampaLogoCedente(mygfx, XmargineS, Yrow + 30)
        End If

        sp.StampaIntestazioneCedente(Nothing, mygfx, XmargineS + wlogo + 10, Yrow + 30, wIntCed)

        ' Separator at y = 190, below the header that starts at y = 60.
        mygfx.DrawLine(XPens.Black, XmargineS, 170 + 20, mygfx.PageSize.Width - XmargineD, 170 + 20)

        '///////Per Paragraph Mode
        Dim tbPS As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable
        tbPS.Borders.Visible = False
        tbPS.BottomPadding = 2
        tbPS.TopPadding = 2
        tbPS.LeftPadding = 4
        tbPS.RightPadding = 4
        ' Every row is exactly 20 points high, whatever its content.
        tbPS.Rows.HeightRule = MigraDoc.DocumentObjectModel.Tables.RowHeightRule.Exactly
        tbPS.Rows.Height = 20
        tbPS.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Top

        ' Column widths are 255 + 140 + 140 = 535 points: a label column, then debit and credit
        ' amounts right-aligned.
        tbPS.AddColumn(255)
        tbPS.Columns(0).Format.Alignment = ParagraphAlignment.Left
        tbPS.AddColumn(140)
        tbPS.Columns(1).Format.Alignment = ParagraphAlignment.Right
        tbPS.AddColumn(140)
        tbPS.Columns(2).Format.Alignment = ParagraphAlignment.Right
        Dim riga As MigraDoc.DocumentObjectModel.Tables.Row = tbPS.AddRow()
        riga.HeadingFormat = True
        riga.Format.Font.Size = fontSize
        riga.Format.Font.Bold = True
        riga.Cells(0).AddParagraph("Riepilogo liquidazione")
        riga.Cells(1).AddParagraph("Iva a Debito")
        riga.Cells(2).AddParagraph("Iva a Credito")
        riga = tbPS.AddRow()
        ' The label at index 0 is not used; the row gets a fixed caption, and only the amount is
        ' converted with CDec.
        Dim el() As String = ivaDeb.Split("|")
        riga.Cells(0).AddParagraph("Tot. Iva Vendite")
        riga.Cells(1).AddParagraph(Utility.EuroOutSimbolo(CDec(el(1)), "2"))
        riga = tbPS.AddRow()
        Dim el1() As String = ivaCred.Split("|")
        riga.Cells(0).AddParagraph("Tot. Iva Acquisti")
        riga.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(el1(1)), "2"))
        If proR <> "" Then
            riga = tbPS.AddRow()
            Dim el3() As String = proR.Split("|")
            riga.Cells(0).AddParagraph(Utility.TryParse(el3(0), ""))
            riga.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(el3(1)), "2"))
        End If
        If acc <> "" Then
            riga = tbPS.AddRow()
            Dim el2() As String = acc.Split("|")
            riga.Cells(0).AddParagraph(Utility.TryParse(el2(0), ""))
            riga.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(el2(1)), "2"))
        End If
        If saldo <> "" Then
            riga = tbPS.AddRow()
            Dim el4() As String = saldo.Split("|")
            riga.Cells(0).AddParagraph(Utility.TryParse(el4(0), ""))
            ' For example, "Credito|150|cred" puts 150 in the Iva a Credito column, because only
            ' "deb" goes to the debit column.
            If el4(2) = "deb" Then
                riga.Cells(1).AddParagraph(Utility.EuroOutSimbolo(CDec(el4(1)), "2"))
            Else
                riga.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(el4(1)), "2"))
            End If
        End If
        riga = tbPS.AddRow()
        Dim el5() As String = totIva.Split("|")
        riga.Cells(0).AddParagraph(Utility.TryParse(el5(0), ""))
        If el5(2) = "deb" Then
            riga.Cells(1).AddParagraph(Utility.EuroOutSimbolo(CDec(el5(1)), "2"))
        Else
            riga.Cells(2).AddParagraph(Utility.EuroOutSimbolo(CDec(el5(1)), "2"))
        End If
        If magg <> "" Then
            riga = tbPS.AddRow()
            Dim el6() As String = magg.Split("|")
            riga.Cells(0).AddParagraph(Utility.TryParse(el6(0), ""))
            riga.Cells(1).AddParagraph(Utility.EuroOutSimbolo(CDec(el6(1)), "2"))
        End If
        If daVers <> "" Then
            riga = tbPS.AddRow()
            Dim el7() As String = daVers.Split("|")
            riga.Cells(0).AddParagraph(Utility.TryParse(el7(0), ""))
            riga.Cells(1).AddParagraph(Utility.EuroOutSimbolo(CDec(el7(1)), "2"))
        End If

        render.PrepareDocument()
        ' The table starts at y = 210, 20 points below the separator.
        render.RenderObject(mygfx, XmargineS, 210, mygfx.PageSize.Width - XmargineS - XmargineD, tbPS)


        '/////Stampo footer mode paragraph

        printfooter(Mid(elem, InStr(elem, "|") + 1, 4), mygfx, sec, render)

        mydoc.Save(fileSalv)
        ' Opens the saved file with the shell's default handler, so Save must finish first.
        System.Diagnostics.Process.Start(fileSalv)
    End Sub
    Private Sub printfooter(anno As String, mygfx As PdfSharp.Drawing.XGraphics, sec As MigraDoc.DocumentObjectModel.Section, render As MigraDoc.Rendering.DocumentRenderer)
        Dim foot As Paragraph = sec.AddParagraph
        ' With anno "abcd" and numeroPagina 3 this prints "Pag. abcd/3".
        foot.AddText("Pag. " + anno + "/" & numeroPagina)
        render.PrepareDocument()
        render.RenderObject(mygfx, XmargineS, mygfx.PageSize.Height - Yrow - 10, 200, foot)

        ' The counter is advanced after drawing, but the next StampaProspetto call resets it from
        ' startpage.
        numeroPagina = numeroPagina + 1
    End Sub


End Class
