' Builds a supplier-return PDF from one purchase-invoice record in MySQL. StampaDocumento either
' starts a new one-page document or draws onto a document, page and graphics passed in by the
' caller. It loads a header row and the product lines with per-VAT subtotals, then hands drawing
' to Stampa helpers at fixed page coordinates. The fields carry margins, widths and the logo width
' shared across those calls, and the file is saved and opened only when the document was created
' here.
Imports GestionaleSempliceDataModels
Public Class StampaResoFornitore

    Private idTipologia As Integer = 5
    ''' <summary>
    ''' Top Y coordinate shared by the logo and the supplier header, so both start on the same line.
    ''' </summary>
    Private Yrow As Double = 30
    Public Property numeroPagina As Integer = 1
    Private PagineTot As Integer = 2
    Private totaleImponibile As Decimal = 0
    Private totaleAnticipazioni As Decimal = 0
    Private totaleIva As Decimal = 0
    Private XNFatt As Double = 30
    ''' <summary>
    ''' Both paths are read once when the instance is created, so later changes to ClsCurrent are
    ''' not seen by this object.
    ''' </summary>
    Private pathassoluto As String = ClsCurrent.CurrentPathFilePdf 'percorso file pdf
    Private immagine As String = ClsCurrent.CurrentPathImgAziendale 'percorso immagine logo
    Const unicode = False
    Const embedding = PdfSharp.Pdf.PdfFontEmbedding.Default
    Private mydoc As PdfSharp.Pdf.PdfDocument
    Private mypag As PdfSharp.Pdf.PdfPage
    Private mygfx As PdfSharp.Drawing.XGraphics
    Private XIndirizzo As Double = 320
    Private XmargineS As Double = 30
    Private XmargineD As Double = 30

    Private logoH As Integer = 100
    Private wIntCed As Double = 265
    Private wIntCes As Double = 260
    ''' <summary>
    ''' Stays 0 when no logo file exists, so the header then starts at XmargineS + 10 = 40.
    ''' Otherwise it takes the width returned by the logo call.
    ''' </summary>
    Private wlogo As Double = 0

    ''' <summary>
    ''' When both pdfdoc and pdfpage are Nothing, a fresh document is built, saved to fileSalv and
    ''' opened. Otherwise the caller's objects, including gfx, are drawn on and nothing is saved
    ''' here.
    ''' </summary>
    Public Sub StampaDocumento(IdOrdine As Integer, IdTipologia As Integer, fileSalv As String, ByRef pdfdoc As PdfSharp.Pdf.PdfDocument, ByRef pdfpage As PdfSharp.Pdf.PdfPage, ByRef gfx As PdfSharp.Drawing.XGraphics)
        Dim Conn As New MySql.Data.MySqlClient.MySqlConnection
        Try
            If pdfdoc Is Nothing And pdfpage Is Nothing Then
                mydoc = New PdfSharp.Pdf.PdfDocument
                mypag = mydoc.AddPage
                mygfx = PdfSharp.Drawing.XGraphics.FromPdfPage(mypag)
            Else
                mydoc = pdfdoc
                mypag = pdfpage
                mygfx = gfx
            End If
            idTipologia = IdTipologia
            Conn.ConnectionString = CurrentSession.DbConnection
            Conn.Open()
            'Dichiarazione e inizializzazione delle variabili "Dataset" e "SqlDataAdapter" che 
            'salveranno le informazioni presenti nel database
            Dim ds As New DataSet
            ' The LEFT JOIN on payments can yield one row per payment for the same invoice.
            ' FatturaRif uses the referenced invoice when GetRifFatturaRF returns a value and
            ' falls back to the note otherwise.
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter(" " _
                                                & " SELECT O.totale as TotaleOrdine,O.imposte as TotaleIva, O.note , TPaga.nome as DesTipoPaga,Tpaga.descrizione as DesDescrizione, " _
                                                & " DATE_FORMAT(O.data,'%d/%m/%Y') as DataFattura, O.Protocollo as NumeroFattura , CL.pIva as IvaCli, CL.Cf as CFCli, " _
                                                & " IndProv.Sigla as provS, IndCom.Nome as DesComuneS,IndCom.Cap as CapS, Inc.Indirizzo as IndSpedizione, " _
                                                & " CL.RagioneSociale,  CL.nome, CL.cognome,IFNULL(GetRifFatturaRF(O.IdFattRelativa), O.note) as FatturaRif " _
                                                & " FROM FatturaAcquisto O INNER JOIN " _
                                                & " Fornitore CL ON O.idFornitore = CL.idFornitore " _
                                                & " LEFT JOIN IndirizzoFornitore InC ON O.IdIndirizzoSpedizione = InC.idIndirizzoFornitore " _
                                                & " LEFT JOIN Comune IndCom ON IndCom.IdComune = InC.IdComune " _
                                                & " LEFT JOIN Provincia IndProv ON IndCom.IdProvincia = IndProv.IdProvincia " _
                                                & " LEFT JOIN ( PAGAMENTO Pag INNER JOIN TIPOPagamento TPaga ON Pag.IdTipoPagamento = " _
                                                & "  TPaga.IdTipoPagamento)  ON Pag.idFatturaAcquisto  = O.idFatturaAcquisto " _
                                                & " WHERE O.IDFatturaAcquisto=@IdOrdine", Conn)
            ' The id is bound as a parameter rather than concatenated into the SQL text.
            da.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            da.Fill(ds)
            'Dichiarazione e inizializzazione delle variabili "Dataset" e "SqlDataAdapter" che 
            'salveranno le informazioni presenti nel database
            Dim ds1 As New DataSet
            Dim da1 As New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT PR.Riferimento, Po.Iva,Po.qta,PR.nome,PO.Prezzo, M.sigla as misura  FROM ProdottoFatturaAcquisto PO INNER JOIN" _
                                                    & "  Prodotto PR ON PO.idProdotto = PR.idProdotto " _
                                                    & " 	LEFT JOIN Misura M ON M.IdMisura = PR.idMisura " _
                                                    & " where IDFatturaAcquisto = @IdOrdine; SELECT Iva as PIva, SUM(PREZZO*qta) AS SubImponibile " _
                                                    & " FROM ( SELECT PR.Riferimento, Po.Iva,Po.qta,PR.nome,PO.Prezzo, M.sigla as misura  FROM ProdottoFatturaAcquisto PO INNER JOIN " _
                                                    & " Prodotto PR ON PO.idProdotto = PR.idProdotto " _
                                                    & " 	LEFT JOIN Misura M ON M.IdMisura = PR.idMisura " _
                                                    & " WHERE IDFatturaAcquisto = @IdOrdine) AS TBL GROUP BY Iva ", Conn)
            da1.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            da1.Fill(ds1)

            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' Only the first row is used; when the query returns no row for IdOrdine
                ' nothing is printed.
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                Dim st As New Stampa
                If IO.File.Exists(immagine) Then
                    ' The returned logo width shifts the header to the right so the two do not
                    ' overlap.
                    wlogo = st.StampaLogoCedente(mygfx, XmargineS, Yrow)
                End If
                st.StampaIntestazioneCedente(dr, mygfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                ' Coordinates are absolute points on the page, so moving one block may require
                ' adjusting the Y values of the blocks below it (230, 290, 585).
                st.StampaIndirizzoCessionario(dr, mygfx, 305, 150, wIntCes)
                st.StampaTabellaDocumento(IdTipologia, 0, dr, mygfx, XmargineS, 230, wIntCes)
                ' Receives both the header row and both product tables, plus the full page width
                ' as its available width.
                st.StampaDettaglioProdottiResoFornitore(IdTipologia, mydoc, dr, ds1, mygfx, XmargineS, 290, mygfx.PageSize.Width)
                st.StampaRiepilogo(IdTipologia, ds1, Nothing, Nothing, mygfx, XmargineS, 585, 250)
                ' The same condition as at the start is checked, so a caller-supplied document is
                ' left for the caller to save.
                If pdfdoc Is Nothing And pdfpage Is Nothing Then
                    mydoc.Save(fileSalv)
                    Process.Start(fileSalv)
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on both success and exception, closing the connection only if Open succeeded.
            If Conn IsNot Nothing AndAlso Conn.State = ConnectionState.Open Then Conn.Close()
        End Try
    End Sub

End Class
