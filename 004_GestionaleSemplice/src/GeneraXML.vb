''' <summary>
''' Builds the XML element lines of an invoice header as separate strings: transmission data, the
''' sender's identity, seat and contacts, the receiving office, and the document's general data.
''' Sender details come from Setting values that are read and uppercased when the object is created.
''' Everything else comes from fields that start empty or False. Eg reads those fields in one pass,
''' and Boolean flags decide whether optional elements are built, such as Denominazione, the contact
''' tags and the order, contract or convention references. Each string carries its own leading
''' spaces and a complete open/close tag pair.
''' </summary>
Public Class GeneraXML
    'Mittente
    Dim denominazione As String = New Setting("denominazione").getValore.ToUpper
    ''' <summary>
    ''' These initializers run in declaration order whenever a GeneraXML is created, so each new
    ''' instance queries every Setting key once; a Nothing from getValore would make ToUpper throw
    ''' and abort construction.
    ''' </summary>
    Dim sottotitolo As String = New Setting("sottotitolo").getValore.ToUpper
    Dim indirizzo As String = New Setting("indirizzo").getValore.ToUpper
    Dim cap As String = New Setting("cap").getValore.ToUpper
    Dim citta As String = New Setting("citta").getValore.ToUpper
    Dim provincia As String = New Setting("provincia").getValore.ToUpper
    Dim pIva As String = New Setting("pIva").getValore.ToUpper
    Dim codFiscale As String = New Setting("codFiscale").getValore.ToUpper
    Dim tel As String = New Setting("tel").getValore.ToUpper
    Dim fax As String = New Setting("fax").getValore.ToUpper
    Dim email As String = New Setting("email").getValore.ToUpper
    Dim regFisc As String = ""
    Dim REA As String = ""
    ''' <summary>
    ''' paese feeds the transmission IdPaese and the sender's IdPaese and Nazione, and it is
    ''' uppercased at each use rather than here.
    ''' </summary>
    Dim paese As String = ""
    'Destinatario
    Dim flgPersonaFisica As Boolean = False
    Dim flgContatti As Boolean = False
    Dim flgPersonaFisicaUff As Boolean = False
    Dim flgImpostaBollo As Boolean = False
    Dim flgCassaPrev As Boolean = False
    Dim flgScontoMaggio As Boolean = False
    Dim flgOrdineAcq As Boolean = False
    Dim flgContratto As Boolean = False
    Dim flgConvenzione As Boolean = False
    Dim flgDDt As Boolean = False
    'Fattura
    Dim formatoTx As String = ""
    ''' <summary>
    ''' progInvio is the only numeric field; eg converts it with CStr, so the default gives
    ''' &lt;ProgressivoInvio&gt;0&lt;/ProgressivoInvio&gt;.
    ''' </summary>
    Dim progInvio As Integer = 0
    Dim codUff As String = ""
    Dim paeseUff As String = ""
    Dim pIvaUff As String = ""
    Dim codFiscUff As String = ""
    Dim denominazioneUff As String = ""
    Dim indirizzoUff As String = ""
    Dim capUff As String = ""
    Dim cittaUff As String = ""
    Dim provinciaUff As String = ""
    Dim tipoDoc As String = ""
    Dim numDoc As String = ""
    Dim dataDoc As String = ""
    Dim causaleDoc As String = ""
    Dim divisa As String = ""
    Dim idDocOrdine As String = ""
    Dim CUP As String = ""
    Dim CIG As String = ""


    Sub eg()
        ' Sezione mittente
        Dim FEMittenteRagioneSocialeIdPaese As String
        ' IdPaese and IdCodice here repeat the same paese and pIva used for the sender's fiscal ID
        ' below, so the transmitter and the sender share one identity.
        FEMittenteRagioneSocialeIdPaese = "  <IdPaese>" + paese.ToUpper + "</IdPaese>"
        Dim FEMittenteRagioneSocialeIdCodice As String
        FEMittenteRagioneSocialeIdCodice = "  <IdCodice>" + pIva + "</IdCodice>"
        Dim FEMittenteRagioneSocialeProgressivoInvio As String
        FEMittenteRagioneSocialeProgressivoInvio = " <ProgressivoInvio>" + CStr(progInvio) + "</ProgressivoInvio>"
        Dim FEMittenteRagioneSocialeFormatoTrasmissione As String
        FEMittenteRagioneSocialeFormatoTrasmissione = " <FormatoTrasmissione>" + formatoTx + "</FormatoTrasmissione>"
        Dim FEMittenteRagioneSocialeCodiceDestinatario As String
        ' codUff, the receiving office code, goes into CodiceDestinatario as stored, without
        ' uppercasing.
        FEMittenteRagioneSocialeCodiceDestinatario = " <CodiceDestinatario>" + codUff + "</CodiceDestinatario>"

        Dim FEMittenteDatiAnagraficiIdFiscaleIdPaese As String
        FEMittenteDatiAnagraficiIdFiscaleIdPaese = "   <IdPaese>" + paese.ToUpper + "</IdPaese>"
        Dim FEMittenteDatiAnagraficiIdFiscaleIdCodice As String
        FEMittenteDatiAnagraficiIdFiscaleIdCodice = "   <IdCodice>" + pIva + "</IdCodice>"
        Dim FEMittenteDatiAnagraficiAnagraficaDenominazione As String
        ' Denominazione is built only for a sender that is not a natural person; when
        ' flgPersonaFisica is True the variable stays Nothing and there is no name tag.
        If flgPersonaFisica = False Then
            FEMittenteDatiAnagraficiAnagraficaDenominazione = "   <Denominazione>" + denominazione + "</Denominazione>"
        End If

        Dim FEMittenteDatiAnagraficiRegimeFiscale As String
        ' The leading spaces vary from one to three to mirror each tag's nesting depth.
        FEMittenteDatiAnagraficiRegimeFiscale = "  <RegimeFiscale>" + regFisc.ToUpper + "</RegimeFiscale>"
        '//////////Sede///////////////
        Dim FEMittenteSedeIndirizzo As String
        FEMittenteSedeIndirizzo = "  <Indirizzo>" + indirizzo + "</Indirizzo>"
        Dim FEMittenteSedeCAP As String
        FEMittenteSedeCAP = "  <CAP>" + cap + "</CAP>"
        Dim FEMittenteSedeComune As String
        FEMittenteSedeComune = "  <Comune>" + citta + "</Comune>"
        Dim FEMittenteSedeProvincia As String
        FEMittenteSedeProvincia = "  <Provincia>" + provincia + "</Provincia>"
        Dim FEMittenteSedeNazione As String
        FEMittenteSedeNazione = "  <Nazione>" + paese.ToUpper + "</Nazione>"
        If REA <> "" Then
            'REA
        End If
        ' Contact tags need flgContatti True, and then each one also needs a non-empty value, so a
        ' blank fax yields only Telefono and Email; the values come from uppercased settings, so
        ' an email appears in capitals.
        If flgContatti = True Then
            If tel <> "" Then
                Dim FEMittenteContattiTelefono As String
                FEMittenteContattiTelefono = "  <Telefono>" + tel + "</Telefono>"
            End If
            If fax <> "" Then
                Dim FEMittenteContattiFax As String
                FEMittenteContattiFax = "  <Fax>" + fax + "</Fax>"
            End If
            If email <> "" Then
                Dim FEMittenteContattiEmail As String
                FEMittenteContattiEmail = "  <Email>" + email + "</Email>"
            End If
        End If

        ' Sezione Ufficio
        Dim FEUfficioId As String
        ' The office section reads only the Uff fields; IdPaese, IdCodice and CodiceFiscale are
        ' uppercased, while the address parts below are used as stored.
        FEUfficioId = "   <IdPaese>" + paeseUff.ToUpper + "</IdPaese>" 'N2.2
        Dim FEUfficioIdCodice As String
        FEUfficioIdCodice = "   <IdCodice>" + pIvaUff.ToUpper + "</IdCodice>" 'N2.2
        Dim FEUfficioCodiceFiscale As String
        FEUfficioCodiceFiscale = "  <CodiceFiscale>" + codFiscUff.ToUpper + "</CodiceFiscale>" 'N2.2

        Dim FEUfficioCognome As String
        ' Same natural-person rule as for the sender, driven by flgPersonaFisicaUff.
        If flgPersonaFisicaUff = False Then
            FEUfficioCognome = "   <Denominazione>" + denominazioneUff + "</Denominazione>"
        End If
        Dim FEUfficioIndirizzo As String
        FEUfficioIndirizzo = "  <Indirizzo>" + indirizzoUff + "</Indirizzo>"
        Dim FEUfficioCap As String
        FEUfficioCap = "  <CAP>" + capUff + "</CAP>"
        Dim FEUfficioComune As String
        FEUfficioComune = "  <Comune>" + cittaUff + "</Comune>"
        Dim FEUfficioProvincia As String
        FEUfficioProvincia = "  <Provincia>" + provinciaUff + "</Provincia>"
        Dim FEUfficioNazione As String
        FEUfficioNazione = "  <Nazione>" + paeseUff.ToUpper + "</Nazione>"

        'Sezione Dati Generali Documento
        Dim FEGeneralDTipoDocumento As String
        ' dataDoc is a string that is placed as given apart from case, so no date formatting
        ' happens here.
        FEGeneralDTipoDocumento = "  <TipoDocumento>" + tipoDoc.ToUpper + "</TipoDocumento>"
        Dim FEGeneralDDivisa As String
        FEGeneralDDivisa = "  <Divisa>" + divisa.ToUpper + "</Divisa>"
        Dim FEGeneralDData As String
        FEGeneralDData = "  <Data>" + dataDoc.ToUpper + "</Data>"
        Dim FEGeneralDNumero As String
        FEGeneralDNumero = "  <Numero>" + numDoc.ToUpper + "</Numero>"
        Dim FEGeneralDCausale As String
        ' The causale is split at 200 characters. A 250-character text gives 200 and then 50; a
        ' text of 200 or fewer gives only the first part. The second tag is appended to the first.
        FEGeneralDCausale = "  <Causale>" + Left(causaleDoc.ToUpper, 200) + "</Causale>"
        ' Mid from position 201 returns everything after the first 200 characters, so a text of
        ' 450 characters still yields just two Causale tags, the second one holding 250
        ' characters.
        If Len(causaleDoc) > 200 Then FEGeneralDCausale = FEGeneralDCausale + "  <Causale>" + Mid(causaleDoc.ToUpper, 201) + "</Causale>"

        If flgImpostaBollo = True Then
        End If
        If flgCassaPrev = True Then
        End If
        If flgScontoMaggio = True Then
            'Blocco Sconto
        End If
        ' The order, contract and convention blocks each build the same three tags from the same
        ' idDocOrdine, CUP and CIG fields; each variable is scoped to its If block, which is why
        ' the names can repeat.
        If flgOrdineAcq = True Then
            Dim FEGeneraleIdDocumento As String
            FEGeneraleIdDocumento = "  <IdDocumento>" + idDocOrdine.ToUpper + "</IdDocumento>"
            Dim FEGeneraleCUP As String
            FEGeneraleCUP = "  <CodiceCUP>" + CUP.ToUpper + "</CodiceCUP>"
            Dim FEGeneraleCIG As String
            FEGeneraleCIG = "  <CodiceCIG>" + CIG.ToUpper + "</CodiceCIG>"
        End If
        If flgContratto = True Then
            Dim FEGeneraleIdDocumento As String
            FEGeneraleIdDocumento = "  <IdDocumento>" + idDocOrdine.ToUpper + "</IdDocumento>"
            Dim FEGeneraleCUP As String
            FEGeneraleCUP = "  <CodiceCUP>" + CUP.ToUpper + "</CodiceCUP>"
            Dim FEGeneraleCIG As String
            FEGeneraleCIG = "  <CodiceCIG>" + CIG.ToUpper + "</CodiceCIG>"
        End If
        If flgConvenzione = True Then
            Dim FEGeneraleIdDocumento As String
            FEGeneraleIdDocumento = "  <IdDocumento>" + idDocOrdine.ToUpper + "</IdDocumento>"
            Dim FEGeneraleCUP As String
            FEGeneraleCUP = "  <CodiceCUP>" + CUP.ToUpper + "</CodiceCUP>"
            Dim FEGeneraleCIG As String
            FEGeneraleCIG = "  <CodiceCIG>" + CIG.ToUpper + "</CodiceCIG>"
        End If
        If flgDDt = True Then
            ' Dati ddt
        End If

    End Sub



End Class
