''' <summary>
''' Codes the forms compare with. A module, so the enums are also used unqualified. The values are
''' the stored ones (see GestionaleSempliceDataModels.PrivateModels.Enum).
''' </summary>
Public Module ClsEnum

    ''' <summary>Bas_TipologiaDocumento codes (Ordine.tipologia).</summary>
    Public Enum EnumTipologieDocumenti
        FATTURA = 1
        NOTACREDITO = 2
        PREVENTIVO = 3
        DOCUMENTO_TRASPORTO = 6
        ORDINECLIENTE = 7
        RICEVUTARICEVUTAFISCALE = 10
    End Enum

    ''' <summary>
    ''' Invoice sub-types (Bas_SottoTipoFattura) and the document types the sales form tells apart;
    ''' Carico is the credit note, whose goods come back into stock.
    ''' </summary>
    Public Enum TipoFattura
        Immediata = 1
        Accompagnatoria = 2
        Differita = 3
        Acconto = 4
        Carico = 2
        DDT = 6
        OrdineCliente = 7
    End Enum

    ''' <summary>Bas_SottoTipoFattura codes (Ordine.IdSTFattura).</summary>
    Public Enum IdSottotipo
        Immediata = 1
        Accompagnatoria = 2
        Differita = 3
        Acconto = 4
    End Enum

    ''' <summary>
    ''' Kinds of document row (ProdottoOrdine.IdTipologiaRow): 4 is an advance-payment row; a row
    ''' that stands for a linked document carries that document's type, 6 a transport document
    ''' (a linked one too), 7 an order.
    ''' </summary>
    Public Enum TipoRige
        ACCONTO = 4
        DDT = 6
        DDT_Collegato = 6
    End Enum

    ''' <summary>Bas_TipoAzioni codes (Dat_Azioni.IdTipoAzione).</summary>
    Public Enum TipologieAzioni As Byte
        Promemoria = 1
        Email = 2
        Sms = 3
    End Enum

    ''' <summary>Impostazioni keys, by name.</summary>
    Public Enum TipologiaSetting
        ContributiAbilita
        ContributiDes
        ContributiVal
    End Enum

End Module
