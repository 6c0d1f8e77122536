' Builds a PDF for one order from MySQL data and hands the drawing to the shared Stampa routines.
' StampaDocumento either starts a new document with one page or draws onto the caller's document,
' page and graphics, saving and opening the file only in the first case. Four queries fill
' DataSets for the header row, the lines with per-VAT subtotals, the expenses, and every payment
' of the order. These are drawn in a fixed order at fixed vertical positions. When the order's
' flag marks it exempt, an extra block is added below the summary. One connection serves all the
' queries and is closed in Finally.
Imports GestionaleSemplice.Stampa
Imports System.Data
Imports MySql.Data.MySqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Public Class StampaOrdine
    Private idTipologia As Integer = 7
    ''' <summary>
    ''' Stays 0 in the shown code and is passed both to the document table and to the line details.
    ''' </summary>
    Private idTipoFattura As Integer = 0
    ''' <summary>
    ''' Top coordinate shared by the logo and the issuer heading.
    ''' </summary>
    Dim Yrow As Double = 30
    Public Property numeroPagina As Integer = 1
    Dim PagineTot As Integer = 2
    Dim totaleImponibile As Decimal = Nothing
    Dim totaleAnticipazioni As Decimal = Nothing
    Dim totaleIva As Decimal = Nothing
    Dim XNFatt As Double = 30
    ''' <summary>
    ''' Both paths are read from ClsCurrent when the instance is constructed.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale
    Private Const unicode As Boolean = False
    Private Const embedding As PdfFontEmbedding = PdfFontEmbedding.Always

    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
    Dim XIndirizzo As Double = 320
    ''' <summary>
    ''' Left margin used as the x origin for the logo, the document table, the line details, the
    ''' summary and the exemption block.
    ''' </summary>
    Dim XmargineS As Double = 30
    Dim XmargineD As Double = 30
    Dim logoH As Integer = 100
    Dim wIntCed As Double = 265
    ''' <summary>
    ''' Width shared by the recipient heading and the document table; wIntCed is the issuer
    ''' heading's width.
    ''' </summary>
    Dim wIntCes As Double = 260
    ''' <summary>
    ''' Set from StampaLogoCedente's return value. As a field it keeps its last value across calls
    ''' on the same instance.
    ''' </summary>
    Dim wlogo As Double = 0


    Public Sub StampaDocumento(ByVal IdOrdine As Integer, ByVal IdTipologia As Integer, ByVal fileSalv As String, ByRef pdfdoc As PdfDocument, ByRef pdfpage As PdfPage, ByRef gfx As XGraphics)


        Dim cn As New MySqlConnection()


        Try

            ' A new document is created only when both arguments are Nothing. Otherwise the
            ' caller's three objects are used as given, even if one of them is Nothing.
            If pdfdoc Is Nothing And pdfpage Is Nothing Then
                mydoc = New PdfDocument()
                mypag = mydoc.AddPage()
                mygfx = XGraphics.FromPdfPage(mypag)
            Else
                ' The caller keeps these objects and must save the document itself, because the
                ' save below is skipped for them.
                mydoc = pdfdoc
                mypag = pdfpage
                mygfx = gfx
            End If

            idTipologia = IdTipologia
            cn.ConnectionString = GestionaleSempliceDataModels.CurrentSession.DbConnection
            cn.Open()

            Dim dsIntCli As New DataSet
            ' The INNER JOIN to Cliente drops an order with no matching customer, and the LEFT
            ' JOINs return NULL for missing addresses, payment or transport data. Several payments
            ' multiply the rows, but only the first row is read below. FlgDocEsenteIva in this row
            ' decides the exemption block.
            Dim daIntCli As New MySqlDataAdapter("SELECT	O.totale as TotaleOrdine,O.imposta as TotaleIva, O.note , TPaga.nome as DesTipoPaga," _
                 & "Tpaga.descrizione as DesDescrizione, DATE_FORMAT(O.dataOrdine,'%d/%m/%Y') as DataFattura, O.Protocollo as NumeroFattura ," _
                 & " CL.pIva as IvaCli, CL.Cf as CFCli, IndProv.Sigla ,IndCom.Nome as DesComune,IndCom.Cap, Inc.Indirizzo, InS.indirizzo as indSpedizione," _
                 & " IndProvS.Sigla as provS, IndComS.Nome as DescomuneS, IndComS.Cap as CapS, CL.RagioneSociale,  O.idOrdine, CL.titolo," _
                 & " CL.nome, CL.cognome, DesAspBeni AS AspettoBeni, " _
                 & "DesCauTras as CausaleTrasporto, DesIncTras as incaricatoTrasporto, DesPorto as PortoTrasporto, DesTipoDdt as TipoDDT," _
                 & " O.DataOraIniTrasp, O.colli, O.peso, O.pesoNetto, V.nome AS Vettore, O.Annotazioni, o.IdSTFattura, o.FlgDocEsenteIva, O.IdSTFattura" _
                 & " FROM	Ordine O INNER JOIN " _
                  & " Cliente CL ON O.idCliente = CL.idCliente LEFT JOIN" _
                  & " IndirizzoCliente InC ON O.IdIndirizzoFatturazione = InC.IdIndirizzoCliente LEFT JOIN" _
                  & " Comune IndCom ON IndCom.IdComune = InC.IdComune LEFT JOIN" _
                  & " Provincia IndProv ON IndCom.IdProvincia = IndProv.IdProvincia LEFT JOIN" _
                  & " IndirizzoCliente InS ON O.idIndirizzoSpedizione = InS.IdIndirizzoCliente LEFT JOIN" _
                  & " Comune IndComS ON IndComS.IdComune = InS.IdComune LEFT JOIN" _
                  & " Provincia IndProvS ON IndComS.IdProvincia = IndProvS.IdProvincia LEFT JOIN" _
                  & " ( PAGAMENTO Pag INNER JOIN TIPOPagamento TPaga ON Pag.IdTipoPagamento =  TPaga.IdTipoPagamento) " _
                  & " ON Pag.idOrdine  = O.idOrdine LEFT JOIN" _
                  & " Bas_AspettoBeni AB ON AB.IdApsBeni = O.IdApsBeni LEFT JOIN" _
                  & " Bas_CausaliTrasporto CT ON CT.IdCauTras = O.IdCauTras LEFT JOIN" _
                  & " Bas_IncaricatoTrasporto IT ON IT.IdIncTras = O.IdIncTras LEFT JOIN" _
                  & " Bas_PortoTrasporto PT ON PT.IdPorto =O.IdPorto LEFT JOIN" _
                  & " Bas_TipoDDT TD ON TD.IdTipoddt = O.IdTipoDDT LEFT JOIN" _
                  & " Vettore V ON V.idVettore = O.idVettore " _
                  & "WHERE	O.IdOrdine = @IdOrdine", cn)
            daIntCli.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)

            daIntCli.Fill(dsIntCli)


            ' Two statements separated by a semicolon, so Fill gives Tables(0) and Tables(1).
            Dim dsSubTot As New DataSet

            ' Two SELECTs in one batch: Fill puts the lines in Tables(0) and the per-VAT totals in
            ' Tables(1). Here the subtotal is the sum of each line's taxable amount, and lines
            ' without a matching product are included. Example: at rate 22, lines with taxable
            ' amounts 30 and 10 give 40.
            Dim daSubTot As New MySqlDataAdapter(" SELECT Po.Iva,Po.qta,PO.nome,PO.Sconto,PO.Prezzo, PO.SiglaMisura as misura," _
                  & " PO.imponibile, Po.Lordo" _
                  & " FROM ProdottoOrdine PO" _
                  & " where IdOrdine = @IdOrdine; " _
              & " SELECT Iva as PIva, SUM(imponibile) AS SubImponibile " _
                & " FROM ( " _
                & " SELECT PR.Riferimento, Po.Iva,Po.qta,PR.nome,PO.Sconto,PO.Prezzo, PO.imponibile, M.sigla as misura " _
                & " FROM ProdottoOrdine PO LEFT JOIN " _
                & " Prodotto PR ON PO.idProdotto = PR.idProdotto " _
                & "	LEFT JOIN Misura M ON M.IdMisura = PR.idMisura" _
                & " WHERE IdOrdine = @IdOrdine " _
                & ") AS TBL" _
                & " GROUP BY Iva ", cn)
            daSubTot.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)

            daSubTot.Fill(dsSubTot)


            Dim dsSpese As New DataSet

            ' The inner joins make this table empty when the order has no matching expense or
            ' expense VAT. SpeseConIva is the amount plus its tax: 20 at rate 22 gives 20*22/100 +
            ' 20 = 24.4.
            Dim daSpese As New MySqlDataAdapter(" SELECT BS.*, IVA.tasso, IVA.descrizione, O.ImportoSpese, (o.ImportoSpese *iva.tasso/100 + o.ImportoSpese) as SpeseConIva " _
                  & " FROM  ORDINE O INNER JOIN Bas_Spese BS ON O.IdSpese = BS.IdSpese " _
                  & " INNER JOIN Iva ON O.IdIvaSpese = IVA.idIva " _
                  & " where IdOrdine = @IdOrdine ", cn)
            daSpese.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            daSpese.Fill(dsSpese)

            Dim dsPag As New DataSet

            ' Returns one row for each payment of the order. The LEFT JOIN keeps a payment's date
            ' and amount even when its type has no match, leaving the name and description NULL.
            Dim daPag As New MySqlDataAdapter("SELECT	P.data, P.importo, TP.nome, TP.descrizione" &
              " FROM	Pagamento P" &
              " LEFT JOIN TipoPagamento TP ON P.idTipoPagamento =" &
              " TP.idTipoPagamento" &
              " WHERE	idOrdine = @IdOrdine ", cn)
            daPag.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            daPag.Fill(dsPag)

            If Not dsIntCli Is Nothing AndAlso dsIntCli.Tables.Count > 0 Then
                ' An id that matches no order leaves the table without rows, so Rows(0) throws and
                ' the exception goes back to the caller.
                Dim row As DataRow = dsIntCli.Tables(0).Rows(0)
                Dim stampa As New Stampa

                If System.IO.File.Exists(immagine) Then
                    ' The issuer heading below starts at XmargineS + wlogo + 10. A logo 80 wide
                    ' gives x = 120, and no logo gives x = 40.
                    wlogo = stampa.StampaLogoCedente(mygfx, XmargineS, Yrow)

                End If

                stampa.StampaIntestazioneCedente(row, mygfx, XmargineS + wlogo + 10, Yrow, wIntCed)
                stampa.StampaIntestazioneCessionario(row, mygfx, 30, 150, wIntCes)
                stampa.StampaTabellaDocumento(IdTipologia, idTipoFattura, row, mygfx, XmargineS, 230, wIntCes)

                'prendo le righe dell'ordine
                stampa.StampaDettaglioProdotti(IdTipologia, idTipoFattura, mydoc, row, dsSubTot, mygfx, XmargineS, 290, mygfx.PageSize.Width)
                ' Unlike the credit note, the payment rows are passed here along with the
                ' subtotals and expenses.
                stampa.StampaRiepilogo(IdTipologia, dsSubTot, dsSpese, dsPag, mygfx, XmargineS, 585, mygfx.PageSize.Width)

                ' Draws the exemption block at y = 665, below the summary that starts at 585, only
                ' when the flag reads 1.
                If row("FlgDocEsenteIva") = 1 Then
                    stampa.StampaRegimeMinimi(mygfx, XmargineS, 665, mygfx.PageSize.Width)
                End If

                ' Only a document created in this call is saved to fileSalv and then passed to
                ' Process.Start to open it.
                If pdfdoc Is Nothing And pdfpage Is Nothing Then
                    mydoc.Save(fileSalv)
                    System.Diagnostics.Process.Start(fileSalv)
                End If

            End If

            Exit Sub
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs after Exit Sub and after the rethrow, so the connection is closed either way.
            If Not cn Is Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Sub

End Class
