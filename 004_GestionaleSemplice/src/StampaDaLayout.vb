' Draws single blocks of a printed page from layout rows: the issuer's logo, a free image box, the
' issuer's header and the recipient's address. Each method builds its own throwaway MigraDoc
' Document with one section and adds an image or a one-column table to it. It then prepares that
' document and paints only that object onto the XGraphics the caller passes in, at the position
' taken from the row. Position, size, fonts, alignment and borders come from the layout DataRow.
' Issuer text comes from Setting lookups and recipient text from a separate data row.
Imports System.IO
Imports GestionaleSemplice.Utility
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Shapes
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Public Class StampaDaLayout

    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    Dim XIndirizzo As Double = 320
    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30
    Dim logoH As Integer = 100
    Dim wIntCed As Double = 265
    Dim wIntCes As Double = 260
    Dim wlogo As Double = 0
    ''' <summary>
    ''' Public page counter starting at 1; none of the shown methods reads or changes it.
    ''' </summary>
    Public Property numeroPagina As Integer = 1
    Public Property valuta As String
    Dim Yrow As Double = 30
    ''' <summary>
    ''' Read once when the instance is built, so a later change to the company image path is not
    ''' seen by an existing instance; StampaLogoCedente draws this file.
    ''' </summary>
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale
    Dim PagineTot As Integer = 1

    Dim totaleImponibile As Decimal = 0
    Dim totaleIva As Decimal = 0

    ''' <summary>
    ''' Draws the company logo at X,Y, fitting it in a box whose width is W for landscape images and
    ''' whose height is H otherwise; the caller supplies X, Y, W and H as strings.
    ''' </summary>
    Public Sub StampaLogoCedente(ByVal gfx As XGraphics, ByVal X As String, ByVal Y As String, ByVal W As String, ByVal H As String)
        Dim doc As New Document
        Dim oSection As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim paragraph As Paragraph = oSection.AddParagraph()
        Dim myImage As Shapes.Image = paragraph.AddImage(immagine)
        ' The bitmap is opened only to read its pixel size for the ratio, and the Using block
        ' disposes it so the file is released after drawing.
        Using bmp = New Bitmap(immagine)
        Dim ratio As Double = bmp.Width / bmp.Height
        'imposto l'immagine come fisso delle proporzioni
        myImage.LockAspectRatio = True
        ' Ratio is width over height, e.g. 400x200 px gives 2, so W fixes the width and the locked
        ' aspect scales the height; a square image (ratio 1) goes to the portrait branch.
        If ratio > 1 Then
            'cioè l'immagine è orizzontali 
            'e i parametri W x H vanno a definire la larghezza massima dell'img
            myImage.Width = W
        Else
            'cioè l'img è verticale
            myImage.Height = H 'trattasi di altezza massima
            ' Width is derived from the height so RenderObject gets a real width, e.g. H = 30 and
            ' ratio 0.5 give "15mm".
            myImage.Width = TryParse(TryParse(H, 0) * ratio, "") & "mm"
        End If

        myImage.WrapFormat.Style = WrapStyle.Through
        ' MigraDoc needs the document prepared before any of its objects can be rendered on their
        ' own.
        renderer.PrepareDocument()
        ' The image's own width, set above, is passed as the render width.
        renderer.RenderObject(gfx, X, Y, TryParse(myImage.Width, ""), myImage)
        End Using

    End Sub


    'stampa Textbox senza testo con eventuale immagine
    Public Sub StampaBoxImmagine(ByVal drL As DataRow, ByVal gfx As XGraphics)

        ' Draws an image box with no text. The file name comes from the Etichetta column, and the
        ' Borders column is reused as a sizing flag.
        Dim doc As New Document
        Dim oSection As Section = doc.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(doc)
        Dim p As Paragraph = oSection.AddParagraph()

        Dim X As String = TryParse(drL("PosX"), "")
        Dim Y As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")

        ' The file is looked up in the company folder under the current database alias, e.g.
        ' folder & alias & "\" & logo.png.
        Dim immagine As String = ClsCurrent.CurrentPathAzienda & ClsCurrent.CurrentDBAliasName & "\" & TryParse(drL("Etichetta"), "")

        ' If the file is missing nothing is drawn and no error is raised.
        If File.Exists(immagine) Then
            Dim myImage As Shapes.Image = p.AddImage(immagine)
            Using bmp As New Bitmap(immagine)
            Dim ratio As Double = bmp.Width / bmp.Height
            'se immagine proporzionata allora accetta quella che hai(default) 
            If TryParse(drL("Borders"), "").ToUpper = "PROPORZIONINO" Then
                ' A Borders value of PROPORZIONINO, in any case, stretches the image to exactly W
                ' by H; any other value keeps the proportions. This branch does not set the wrap
                ' style.
                myImage.LockAspectRatio = False
                myImage.Height = H
                myImage.Width = W
            Else
                'imposto l'immagine come fisso delle proporzioni
                myImage.LockAspectRatio = True
                ' Same fitting rule as the logo: landscape images are bounded by W, portrait and
                ' square ones by H, with the width computed from H times the ratio.
                If ratio > 1 Then
                    'cioè l'immagine è horizzontali e i parametri W x H vanno a definire la larghezza massima dell'img
                    myImage.Width = W
                Else
                    'cioè l'img è verticale
                    myImage.Height = H 'trattasi di altezza massima
                    myImage.Width = TryParse(TryParse(H, 0) * ratio, "") & "mm"
                End If
                myImage.WrapFormat.Style = WrapStyle.Through
            End If

            renderer.PrepareDocument()
            renderer.RenderObject(gfx, X, Y, TryParse(myImage.Width, ""), myImage)
            End Using

        End If

    End Sub


    ''' <summary>
    ''' Prints the issuer header as a one-cell table at the row's position and width. The first run
    ''' is a heading with the company name, followed by address and contact lines read from Setting
    ''' keys.
    ''' </summary>
    Public Sub StampaIntestazioneCedente(ByVal drL As DataRow, ByVal gfx As XGraphics)
        Dim docLayout As New Document
        Dim oSection As Section = docLayout.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(docLayout)

        Dim X As String = TryParse(drL("PosX"), "")
        Dim Y As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")
        ' Borders holds edge names as substrings; e.g. "TopBottom" shows only the top and bottom
        ' edges of the table.
        Dim partelettering As String = TryParse(drL("Borders"), "")

        'Stili
        Dim styleIntestazione As MigraDoc.DocumentObjectModel.Style = docLayout.AddStyle("Intestazione", "Heading1")
        ' Heading style for the company name, driven by the Label* columns, defaulting to Verdana
        ' 6mm.
        styleIntestazione.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        ' InStr returns 0 when the word is absent, so a value such as "Bold, Italic" turns on
        ' both.
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If

        'allineamento 
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            ' A TextAlign containing Left wins, then Right; any other value, including empty,
            ' centers the text.
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        ' Body style for the remaining lines, driven by the Element* columns, defaulting to
        ' Verdana 3mm.
        Dim styleDescrizione As MigraDoc.DocumentObjectModel.Style = docLayout.AddStyle("Descrizione", "Normal")
        styleDescrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If

        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        ' Each Setting is built from its key and read through getValore when the text is
        ' assembled.
        Dim denominazione As New Setting("denominazione")
        Dim sottotitolo As New Setting("sottotitolo")
        Dim indirizzo As New Setting("indirizzo")
        Dim cap As New Setting("cap")
        Dim citta As New Setting("citta")
        Dim piva As New Setting("pIva")
        Dim provincia As New Setting("provincia")
        Dim cf As New Setting("codFiscale")
        Dim telefono As New Setting("tel")
        Dim fax As New Setting("fax")
        Dim email As New Setting("email")
        Dim homepage As New Setting("homepage")
        Dim testoAggIntestazione As New Setting("TestoAggIntestazione")

        Dim table As Table = oSection.AddTable


        table.Borders.Top.Visible = IIf(InStr(partelettering, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(partelettering, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(partelettering, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(partelettering, "Right") <> 0, True, False)

        ' Zero padding makes the text start exactly at X,Y.
        table.BottomPadding = 0
        table.TopPadding = 0
        table.LeftPadding = 0
        table.RightPadding = 0
        table.Rows.VerticalAlignment = VerticalAlignment.Top

        table.AddColumn(W)

        Dim row As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow()

        Dim p As Paragraph = row.Cells(0).AddParagraph

        p.Format.FirstLineIndent = 0
        p.Format.SpaceBefore = 0

        ' Only the company name run carries the heading style; the paragraph style set next
        ' applies to every other run.
        p.AddFormattedText(denominazione.getValore).Style = "Intestazione"
        p.Style = "Descrizione"
        p.AddLineBreak()
        p.AddText(sottotitolo.getValore)
        p.AddLineBreak()
        p.AddText(indirizzo.getValore & ", " & citta.getValore)
        p.AddLineBreak()
        p.AddText("Cap: " & cap.getValore)
        p.AddLineBreak()
        ' VAT number and tax code lines appear only when set, and are uppercased.
        If TryParse(piva.getValore, "") <> "" Then
            p.AddText("P.Iva: " & piva.getValore.ToUpper)
            p.AddLineBreak()
        End If
        If TryParse(cf.getValore, "") <> "" Then
            p.AddText("C.F.:" & cf.getValore.ToUpper)
            p.AddLineBreak()
        End If
        ' Telephone has no line break of its own; the break comes after the fax, so with no fax
        ' the next line continues on the telephone line.
        If TryParse(telefono.getValore, "") <> "" Then
            p.AddText("Tel: " & telefono.getValore & " ")
        End If
        If TryParse(fax.getValore, "") <> "" Then
            p.AddText(" Fax: " & fax.getValore & " ")
            p.AddLineBreak()
        End If
        If TryParse(email.getValore, "") <> "" Then
            p.AddText("E-mail: " & email.getValore)
            p.AddLineBreak()
        End If
        If TryParse(homepage.getValore, "") <> "" Then
            p.AddText("Web: " & homepage.getValore)
            p.AddLineBreak()
        End If
        ' Free extra header text ends the block without a trailing break.
        If TryParse(testoAggIntestazione.getValore, "") <> "" Then
            p.AddText(testoAggIntestazione.getValore)
        End If

        renderer.PrepareDocument()
        renderer.RenderObject(gfx, X, Y, W, table)

    End Sub

    ''' <summary>
    ''' Prints the recipient block. dr supplies the customer's billing data and drL the layout row.
    ''' The table's row height is fixed to H and its cell has padding.
    ''' </summary>
    Public Sub StampaIntestazioneCessionario(ByVal dr As DataRow, ByVal drL As DataRow, ByVal gfx As XGraphics)

        Dim docLayout As New Document
        Dim oSection As Section = docLayout.AddSection()
        Dim renderer As DocumentRenderer = New DocumentRenderer(docLayout)

        Dim X As String = TryParse(drL("PosX"), "")
        Dim Y As String = TryParse(drL("PosY"), "")
        Dim W As String = TryParse(drL("Width"), "")
        Dim H As String = TryParse(drL("height"), "")
        Dim partelettering As String = TryParse(drL("Borders"), "")

        'Stili
        Dim styleIntestazione As MigraDoc.DocumentObjectModel.Style = docLayout.AddStyle("Intestazione", "Heading1")
        styleIntestazione.Font.Name = TryParseDefault(drL("LabelFontName"), "Verdana")
        styleIntestazione.Font.Size = TryParseDefault(drL("LabelFontSize"), "6mm")
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Bold") <> 0 Then
            styleIntestazione.Font.Bold = True
        Else
            styleIntestazione.Font.Bold = False
        End If
        If InStr(TryParse(drL("LabelFontStyle"), ""), "Italic") <> 0 Then
            styleIntestazione.Font.Italic = True
        Else
            styleIntestazione.Font.Italic = False
        End If
        'allineamento 
        If InStr(TryParseDefault(drL("TextAlign"), ""), "Left") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("TextAlign"), ""), "Right") <> 0 Then
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleIntestazione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If


        Dim styleDescrizione As MigraDoc.DocumentObjectModel.Style = docLayout.AddStyle("Descrizione", "Normal")
        styleDescrizione.Font.Name = TryParseDefault(drL("ElementFontName"), "Verdana")
        styleDescrizione.Font.Size = TryParseDefault(drL("ElementFontSize"), "3mm")
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Bold") <> 0 Then
            styleDescrizione.Font.Bold = True
        Else
            styleDescrizione.Font.Bold = False
        End If
        If InStr(TryParse(drL("ElementFontStyle"), ""), "Italic") <> 0 Then
            styleDescrizione.Font.Italic = True
        Else
            styleDescrizione.Font.Italic = False
        End If
        If InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Left") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Left
        ElseIf InStr(TryParseDefault(drL("ElementTextAlign"), ""), "Right") <> 0 Then
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Right
        Else
            styleDescrizione.ParagraphFormat.Alignment = ParagraphAlignment.Center
        End If

        Dim value As String
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = oSection.AddTable
        table.Borders.Top.Visible = IIf(InStr(partelettering, "Top") <> 0, True, False)
        table.Borders.Bottom.Visible = IIf(InStr(partelettering, "Bottom") <> 0, True, False)
        table.Borders.Left.Visible = IIf(InStr(partelettering, "Left") <> 0, True, False)
        table.Borders.Right.Visible = IIf(InStr(partelettering, "Right") <> 0, True, False)
        ' Numbers given to MigraDoc padding are points, so each side has 4 pt.
        table.BottomPadding = 4
        table.TopPadding = 4
        table.LeftPadding = 4
        table.RightPadding = 4
        table.Rows.VerticalAlignment = VerticalAlignment.Top
        ' Exactly fixes the row to H whatever the content, so the box keeps the same size for
        ' every recipient.
        table.Rows.HeightRule = RowHeightRule.Exactly
        table.Rows.Height = H
        table.AddColumn(W)
        Dim p As Paragraph = table.AddRow.Cells(0).AddParagraph
        ' Etichetta supplies the caption, defaulting to "Destinatario".
        p.AddFormattedText(TryParseDefault(drL("Etichetta"), "Destinatario")).Style = "Intestazione"
        p.Style = "Descrizione"
        p.AddLineBreak()
        ' Company name and person name are separate optional lines, so a record with both prints
        ' two lines.
        If TryParse(dr("RagSocFatt"), "") <> "" Then
            value = dr("RagSocFatt").ToString()
            p.AddText(value)
            p.AddLineBreak()
        End If
        If TryParse(dr("cognomeFatt"), "") <> "" Then
            ' nomeFatt is not checked; a DBNull there becomes an empty string through ToString.
            value = dr("cognomeFatt").ToString() & " " & dr("nomeFatt").ToString()
            p.AddText(value)
            p.AddLineBreak()
        End If
        ' The address line is always printed, even when empty, so the town line keeps its place.
        p.AddText(TryParse(dr("IndirizzoFatt"), "") & " ")
        p.AddLineBreak()
        ' Builds a line like "20100 - Milano (MI)", dropping the postcode part or the bracketed
        ' code when empty.
        Dim cap As String = TryParse(dr("Cap"), "")
        If cap <> "" Then
            value = cap + " - "
            p.AddText(value)
        End If

        p.AddText(TryParse(dr("DesComune"), "") & " ")
        Dim sigla As String = TryParse(dr("Sigla"), "")
        If sigla <> "" Then
            value = "(" + sigla + ")"
            p.AddText(value)
        End If
        p.AddLineBreak()
        ' Any exception from preparing or rendering is caught and dropped, and the caller
        ' continues with no error.
        Try
            renderer.PrepareDocument()
            renderer.RenderObject(gfx, X, Y, W, table)
        Catch ex As Exception
        End Try
    End Sub

End Class
