' Builds a PDF for one stored document from a print layout kept in the database. StampaDocumento
' loads the document header, product lines, expenses, payments, extra fields and layout rows
' through stored procedures. It then goes through the layout rows by idModulo and passes each
' matching row to a StampaDaLayout method that draws on the shared XGraphics. The target is either
' a new document built here and saved to fileSalv, or a document, page and graphics supplied by
' the caller, who then saves it. Amounts returned by earlier module blocks feed later ones, so the
' order of the blocks matters.
Imports MySql.Data.MySqlClient
Imports PdfSharp.Drawing
Imports PdfSharp
Imports PdfSharp.Pdf
Imports System.IO

Public Class StampaDocumentiDaLayout
    ''' <summary>
    ''' Set from the IdTipologia argument at the start of each StampaDocumento call.
    ''' </summary>
    Dim idTipologia As Integer = 0
    ''' <summary>
    ''' Read from the header row and passed to the layout query, so it must be set before
    ''' Sel_LayoutStampa runs. For tipology 5 it is not read, so it keeps the value from an earlier
    ''' call on this instance, or 0 on a new instance.
    ''' </summary>
    Dim idTipoFattura As Integer = 0

#Region "Proprieta"
    Dim Yrow As Double = 30

    Dim _numeroPagina As Integer = 1
    Public Property numeroPagina() As Integer
        Get
            Return _numeroPagina
        End Get
        Set(value As Integer)
            _numeroPagina = value
        End Set
    End Property
    Dim _valuta As String
    ''' <summary>
    ''' Copied into the StampaDaLayout helper before drawing starts, so callers must set it before
    ''' calling StampaDocumento.
    ''' </summary>
    Public Property valuta() As String
        Get
            Return _valuta
        End Get
        Set(value As String)
            _valuta = value
        End Set
    End Property
    Dim PagineTot As Integer = 2
    'nel caso di multi pagina salverà nella proprieta il contatore totale delle pagine
    Dim totaleImponibile As Decimal = 0
    Dim totaleAnticipazioni As Decimal = 0
    Dim totaleIva As Decimal = 0
    Dim XNFatt As Double = 30
    ''' <summary>
    ''' Both paths are read from ClsCurrent once, when the instance is built, so an instance does
    ''' not see later changes to those settings.
    ''' </summary>
    Dim pathassoluto As String = ClsCurrent.CurrentPathFilePdf
    ''' <summary>
    ''' The logo is drawn only if a file exists at this path.
    ''' </summary>
    Dim immagine As String = ClsCurrent.CurrentPathImgAziendale
#End Region 'proprieta

#Region "Generali"
    Const unicode As Boolean = False
    Const embedding As PdfFontEmbedding = PdfFontEmbedding.Default
    ''' <summary>
    ''' Drawing target shared by the whole sub: either created in StampaDocumento or borrowed from
    ''' the caller's arguments.
    ''' </summary>
    Dim mydoc As PdfDocument
    Dim mypag As PdfPage
    Dim mygfx As XGraphics
#End Region 'Generali

#Region "Sub"
    ''' <summary>
    ''' Draws one document (IdOrdine of type IdTipologia) with layout idlayout. If pdfdoc and
    ''' pdfpage are both Nothing, it creates a one-page document, saves it to fileSalv and opens it
    ''' when ApriDocumento is True. Otherwise it draws on the caller's document, page and gfx and
    ''' neither saves nor opens anything. The ByRef arguments are only read, never assigned.
    ''' </summary>
    Public Sub StampaDocumento(IdOrdine As Integer, IdTipologia As Integer, fileSalv As String, ByRef pdfdoc As PdfDocument, ByRef pdfpage As PdfPage, ByRef gfx As XGraphics,
                                      idlayout As Integer, Optional ApriDocumento As Boolean = True)
        Dim myrow As DataRow
        Dim rowOtherFields As DataRow
        Dim Connection As New MySqlConnection
        Try
            ' And evaluates both sides, and a new document is created only when neither a document
            ' nor a page was passed in.
            If pdfdoc Is Nothing And pdfpage Is Nothing Then
                mydoc = New PdfDocument
                mypag = mydoc.AddPage
                mygfx = XGraphics.FromPdfPage(mypag)
            Else
                mydoc = pdfdoc
                mypag = pdfpage
                mygfx = gfx
            End If
            Me.idTipologia = IdTipologia
            Dim DsMain As New DataSet
            ' Each adapter uses the session connection. Fill opens and closes it by itself when it
            ' is closed, so no connection handling is needed here.
            Dim Da = New MySqlDataAdapter("Sel_DocumentoStampa_byID",
                                        GestionaleSempliceDataModels.CurrentSession.DbConnection)
            Da.SelectCommand.CommandType = CommandType.StoredProcedure
            Da.SelectCommand.Parameters.AddWithValue("@IdTipologia", IdTipologia)
            Da.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            Da.Fill(DsMain)
            ' Tipology 5 skips reading IdSTFattura. For other tipologies, an empty header result
            ' makes Rows(0) throw, and the Catch below reports the error.
            If IdTipologia <> 5 Then
                Dim row As DataRow = DsMain.Tables(0).Rows(0)
                idTipoFattura = Utility.TryParse(row("IdSTFattura"), 0)
            End If

            Dim DsProdotti As DataSet = New DataSet
            ' Product lines are queried by both tipology and order. They are passed whole to the
            ' pagination, detail, VAT, taxable and discount modules.
            Dim dap = New MySqlDataAdapter("Sel_ProdottiPerStampa",
                                         GestionaleSempliceDataModels.CurrentSession.DbConnection)
            dap.SelectCommand.CommandType = CommandType.StoredProcedure
            dap.SelectCommand.Parameters.AddWithValue("@IdTipologia", IdTipologia)
            dap.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            dap.Fill(DsProdotti)
            Dim DsSpese As DataSet = New DataSet
            ' The code reads this result as two tables. Table 0 feeds the expense summary (module
            ' 21), and table 1 feeds the expense table and its total (modules 46 and 49).
            Dim das = New MySqlDataAdapter("Sel_SpesePerStampa",
                                         GestionaleSempliceDataModels.CurrentSession.DbConnection)
            das.SelectCommand.CommandType = CommandType.StoredProcedure
            das.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            das.Fill(DsSpese)
            Dim DsPag As DataSet = New DataSet
            Dim daPag = New MySqlDataAdapter("Sel_PagamentiPerStampa",
                                           GestionaleSempliceDataModels.CurrentSession.DbConnection)
            daPag.SelectCommand.CommandType = CommandType.StoredProcedure
            daPag.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            daPag.Fill(DsPag)
            Dim DsOtherFields As DataSet = New DataSet
            Dim daOther = New MySqlDataAdapter("Sel_OtherFields",
                                           GestionaleSempliceDataModels.CurrentSession.DbConnection)
            daOther.SelectCommand.CommandType = CommandType.StoredProcedure
            daOther.SelectCommand.Parameters.AddWithValue("@IdOrdine", IdOrdine)
            daOther.Fill(DsOtherFields)
            Dim DsLayouts As DataSet = New DataSet
            ' The layout rows depend on idlayout, the tipology and idTipoFattura. That is why
            ' idTipoFattura is resolved from the header first.
            Dim daLayouts = New MySqlDataAdapter("Sel_LayoutStampa",
                                           GestionaleSempliceDataModels.CurrentSession.DbConnection)
            daLayouts.SelectCommand.CommandType = CommandType.StoredProcedure
            daLayouts.SelectCommand.Parameters.AddWithValue("@idLayout", idlayout)
            daLayouts.SelectCommand.Parameters.AddWithValue("@IdTipologia", IdTipologia)
            daLayouts.SelectCommand.Parameters.AddWithValue("@idTipoFattura", idTipoFattura)
            daLayouts.Fill(DsLayouts)
            ' The check for a missing layout applies only when no explicit layout id is given,
            ' that is when idlayout parses to 0. In that case an empty result shows an error and
            ' leaves before anything is drawn or saved.
            If Utility.TryParse(idlayout, 0) = 0 Then
                If Not Utility.DatasetIsFull(DsLayouts) OrElse DsLayouts.Tables.Count < 1 OrElse DsLayouts.Tables(0).Rows.Count < 1 Then
                    MessageBox.Show("Impossibile stampare il documento: non è stato selezionato nessun layout predefinito per questa tipologia." & vbCrLf & "Impostare un layout predefinito e riprovare.", Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If DsMain IsNot Nothing Then
                If DsMain.Tables.Count > 0 Then
                    ' CompRow is the first header row and is handed to almost every drawing method
                    ' as the source of document data.
                    Dim CompRow As DataRow = DsMain.Tables(0).Rows(0)
                    ' If Sel_OtherFields returns nothing, rowOtherFields stays Nothing and is
                    ' passed as Nothing to StampaOtherFields.
                    If Utility.DatasetIsFull(DsOtherFields) Then
                        rowOtherFields = DsOtherFields.Tables(0).Rows(0)
                    End If
                    Dim DatiStampaLayout As New StampaDaLayout
                    DatiStampaLayout.valuta = valuta

                    If File.Exists(immagine) Then
                        ' Modules handled with Select(...)(0) draw only the first matching layout
                        ' row. Modules looped with For Each draw every matching row, so the same
                        ' element can appear at several positions.
                        If DsLayouts.Tables(0).Select("idModulo = " & 1).Length > 0 Then
                            myrow = DsLayouts.Tables(0).Select("idModulo = " & 1)(0)
                            ' Position and size come from the layout row as strings, with "" when
                            ' a value is missing.
                            DatiStampaLayout.StampaLogoCedente(mygfx, Utility.TryParse(myrow("PosX"), ""), Utility.TryParse(myrow("PosY"), ""), Utility.TryParse(myrow("Width"), ""), Utility.TryParse(myrow("Height"), ""))
                        End If
                    End If
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 42)
                        DatiStampaLayout.StampaBoxImmagine(myrow, mygfx)
                    Next
                    If DsLayouts.Tables(0).Select("idModulo = " & 2).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 2)(0)
                        DatiStampaLayout.StampaIntestazioneCedente(myrow, mygfx)
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 3).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 3)(0)
                        DatiStampaLayout.StampaIntestazioneCessionario(CompRow, myrow, mygfx)
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 4).Length > 0 Then
                        ' The shipping address block is printed for tipology 5 whatever
                        ' indSpedizione holds. For other tipologies it is printed only when
                        ' indSpedizione is not blank. For example, tipology 1 with an empty
                        ' indSpedizione prints nothing.
                        If Utility.TryParse(CompRow("indSpedizione"), "") <> "" And IdTipologia <> 5 Then
                            myrow = DsLayouts.Tables(0).Select("idModulo = " & 4)(0)
                            DatiStampaLayout.StampaIndirizzoCessionario(CompRow, myrow, mygfx)
                        ElseIf IdTipologia = 5 Then
                            myrow = DsLayouts.Tables(0).Select("idModulo = " & 4)(0)
                            DatiStampaLayout.StampaIndirizzoCessionario(CompRow, myrow, mygfx)
                        End If

                    End If
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 5)
                        DatiStampaLayout.StampaTipoDocumento(IdTipologia, idTipoFattura, CompRow, myrow, mygfx)
                    Next
                    If DsLayouts.Tables(0).Select("idModulo = " & 6).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 6)(0)
                        DatiStampaLayout.StampaNoteDocumento(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 7)
                        DatiStampaLayout.StampaNumeroDocumento(IdTipologia, CompRow, myrow, mygfx)
                    Next
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 8)
                        DatiStampaLayout.StampaDataDocumento(IdTipologia, CompRow, myrow, mygfx)
                    Next
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 9)
                        ' Unlike the other header modules, page numbering receives the full layout
                        ' and product sets along with its own row.
                        DatiStampaLayout.StampaPaginaDocumento(IdTipologia, CompRow, myrow, DsLayouts, DsProdotti, mygfx)
                    Next
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 10)
                        DatiStampaLayout.StampaCodFiscaleCessionario(IdTipologia, CompRow, myrow, mygfx)
                    Next
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 11)
                        DatiStampaLayout.StampaPIvaCessionario(IdTipologia, CompRow, myrow, mygfx)
                    Next
                    If DsLayouts.Tables(0).Select("idModulo = " & 12).Length > 0 Then
                        ' Only the presence of a module 12 row is checked here. The method
                        ' receives the document, the full layout set and all products rather than
                        ' a single row.
                        DatiStampaLayout.StampaDettaglioProdotti(IdTipologia, idTipoFattura, mydoc, CompRow, DsLayouts, DsProdotti, mygfx)
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 43).Length > 0 Then
                        ' The payment table is triggered by module 43 and receives the whole
                        ' payment set. The separate payment block for module 23 is drawn further
                        ' down.
                        DatiStampaLayout.StampaTabellaPagamenti(mydoc, CompRow, DsLayouts, DsPag, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 16).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 16)(0)
                        DatiStampaLayout.StampaSubIva(IdTipologia, CompRow, myrow, DsProdotti, mygfx)
                    End If
                    ' Stays 0 when the layout has no module 17. The taxable total (module 19) and
                    ' the document total (module 22) then leave out the taxable amount.
                    Dim ImponibileDocumento As Decimal = 0
                    If DsLayouts.Tables(0).Select("idModulo = " & 17).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 17)(0)
                        ' The returned value is kept for modules 19 and 22, so this block must run
                        ' before them.
                        ImponibileDocumento = DatiStampaLayout.StampaSubImponibile(IdTipologia, CompRow, myrow, DsProdotti, mygfx)

                    End If
                    Dim ImpostaDocumento As Decimal = 0
                    If DsLayouts.Tables(0).Select("idModulo = " & 18).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 18)(0)
                        ' The returned tax is kept for modules 20 and 22, so this block must run
                        ' before them.
                        ImpostaDocumento = DatiStampaLayout.StampaSubImposta(IdTipologia, CompRow, myrow, DsProdotti, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 39).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 39)(0)
                        DatiStampaLayout.StampaDettagliFiscali(IdTipologia, CompRow, myrow, DsProdotti, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 40).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 40)(0)
                        DatiStampaLayout.StampaDettagliSconti(IdTipologia, CompRow, myrow, DsProdotti, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 19).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 19)(0)
                        ' Prints the taxable figure already returned by module 17, not a new sum
                        ' from the products.
                        DatiStampaLayout.StampaTotaleImponibile(IdTipologia, CompRow, myrow, ImponibileDocumento, mygfx)
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 20).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 20)(0)
                        DatiStampaLayout.StampaTotaleImposta(IdTipologia, CompRow, myrow, ImpostaDocumento, mygfx)
                    End If
                    ' Filled only when module 21 exists and expense table 0 has rows. Otherwise
                    ' expenses add 0 to the document total.
                    Dim TotaleSpeseDoc As Decimal = 0
                    If DsLayouts.Tables(0).Select("idModulo = " & 21).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 21)(0)
                        If DsSpese IsNot Nothing AndAlso DsSpese.Tables.Count > 0 AndAlso DsSpese.Tables(0).Rows.Count > 0 Then
                            TotaleSpeseDoc = DatiStampaLayout.StampaSpese(IdTipologia, CompRow, myrow, DsSpese, mygfx)
                        End If
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 46).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 46)(0)
                        ' Table 1 of the expense result drives both the expense table and its
                        ' separate total, which is not added to TotaleSpeseDoc.
                        If DsSpese IsNot Nothing AndAlso DsSpese.Tables.Count > 0 AndAlso DsSpese.Tables(1).Rows.Count > 0 Then
                            DatiStampaLayout.StampaTabellaSpese(mydoc, CompRow, DsLayouts, DsSpese, mygfx)
                        End If
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 49).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 49)(0)
                        If DsSpese IsNot Nothing AndAlso DsSpese.Tables.Count > 0 AndAlso DsSpese.Tables(1).Rows.Count > 0 Then
                            DatiStampaLayout.StampaTotaleSpese(CompRow, myrow, DsSpese, mygfx)
                        End If
                    End If
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 50)
                        DatiStampaLayout.StampaOtherFields(rowOtherFields, myrow, mygfx)
                    Next
                    Dim Contributi As Decimal = 0
                    If DsLayouts.Tables(0).Select("idModulo = " & 38).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 38)(0)
                        ' And evaluates all three tests, and contributions are printed and counted
                        ' only when description, rate and amount are all non-blank.
                        If Utility.TryParse(CompRow("ContributiDes"), "") <> "" And Utility.TryParse(CompRow("ContributiVal"), "") <> "" And Utility.TryParse(CompRow("ContributiImporto"), "") <> "" Then
                            Contributi = DatiStampaLayout.StampaContributi(IdTipologia, CompRow, myrow, mygfx)
                        End If
                    End If

                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 22)
                        ' Document total = taxable + tax + expenses + contributions, as returned
                        ' above. For example, 100 + 22 + 10 + 4 prints 136 at every module 22
                        ' position.
                        DatiStampaLayout.StampaTotaleDocumento(IdTipologia, CompRow, myrow, ImponibileDocumento + ImpostaDocumento + TotaleSpeseDoc + Contributi, mygfx)
                    Next

                    If IdTipologia <> 5 Then
                        ' The withholding block is printed only for tipologies other than 5, only
                        ' when TotaleRitenuta is not zero, and only when the layout has module 41.
                        If Utility.tryparseDecimal(CompRow("TotaleRitenuta"), 0) <> 0 Then
                            If DsLayouts.Tables(0).Select("idModulo = " & 41).Length > 0 Then
                                myrow = DsLayouts.Tables(0).Select("idModulo = " & 41)(0)
                                DatiStampaLayout.StampaRitenutaAcconto(IdTipologia, CompRow, myrow, mygfx)
                            End If
                        End If
                    End If

                    If DsLayouts.Tables(0).Select("idModulo = " & 23).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 23)(0)
                        ' Unlike most modules, this method does not receive CompRow. It takes only
                        ' the tipology, its layout row and the payment set.
                        DatiStampaLayout.StampaPagamenti(IdTipologia, myrow, DsPag, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 25).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 25)(0)
                        DatiStampaLayout.StampaCausaleTrasporto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 26).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 26)(0)
                        DatiStampaLayout.StampaAspettoBeni(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 27).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 27)(0)
                        DatiStampaLayout.StampaIncaricatoTrasporto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 28).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 28)(0)
                        DatiStampaLayout.StampaPortoTrasporto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 29).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 29)(0)
                        DatiStampaLayout.StampaDataOraInizioTrasporto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 30).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 30)(0)
                        DatiStampaLayout.StampaNumeroColli(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 31).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 31)(0)
                        DatiStampaLayout.StampaPesoLordo(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 32).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 32)(0)
                        DatiStampaLayout.StampaPesoNetto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 33).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 33)(0)
                        DatiStampaLayout.StampaVettore(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 34).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 34)(0)
                        DatiStampaLayout.StampaFirmaVettore(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 35).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 35)(0)
                        DatiStampaLayout.StampaFirmaConducente(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 36).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 36)(0)
                        DatiStampaLayout.StampaFirmaDestinatario(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    If DsLayouts.Tables(0).Select("idModulo = " & 37).Length > 0 Then
                        myrow = DsLayouts.Tables(0).Select("idModulo = " & 37)(0)
                        DatiStampaLayout.StampaAnnotazioniTrasporto(IdTipologia, CompRow, myrow, mygfx)
                    End If
                    ' Shapes and lines are drawn after all the text, so where they overlap,
                    ' PDFsharp paints them on top of what is already on the page.
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 100)
                        DatiStampaLayout.StampaGeometria(myrow, mygfx)
                    Next
                    For Each myrow In DsLayouts.Tables(0).Select("idModulo = " & 101)
                        DatiStampaLayout.StampaLinea(myrow, mygfx)
                    Next
                    If IdTipologia <> 5 Then
                        ' The regime text is printed only for tipologies other than 5, when
                        ' IdRegime is positive, when TestoStampa is not blank, and when the layout
                        ' has module 24.
                        If Utility.TryParse(CompRow("IdRegime"), 0) > 0 And Utility.TryParse(CompRow("TestoStampa"), "").Trim <> "" Then
                            If DsLayouts.Tables(0).Select("idModulo = " & 24).Length > 0 Then
                                myrow = DsLayouts.Tables(0).Select("idModulo = " & 24)(0)
                                DatiStampaLayout.StampaRegimeMinimi(CompRow, myrow, mygfx)
                            End If
                        End If
                    End If


                    ' The document is saved and opened only when it was created in this call. A
                    ' caller-supplied document is left open for the caller to add to and save.
                    If pdfdoc Is Nothing And pdfpage Is Nothing Then
                        mydoc.Save(fileSalv)
                        If ApriDocumento Then
                            ' The saved file is started by path, so it opens in whatever
                            ' application the system links to that file type.
                            System.Diagnostics.Process.Start(fileSalv)
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so the caller cannot tell from
            ' the call that drawing or saving failed.
            MessageBox.Show("Rilevato errore: " & ex.Message, Utility.projectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Connection IsNot Nothing Then
                If Connection.State = ConnectionState.Open Then
                    Connection.Close()
                End If
            End If
        End Try
    End Sub

#End Region 'public sub

End Class
