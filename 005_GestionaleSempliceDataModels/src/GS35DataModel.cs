using GestionaleSempliceDataModels.PrivateModels;

namespace GS35DataModel
{
    /// <summary>
    /// The names RepoOrdini uses for Enum.TipologiaDocumenti; each value is taken from it.
    /// </summary>
    public enum enTipodocumento
    {
        Fatture_di_vendita = (int)Enum.TipologiaDocumenti.FatturadiVendita,
        Note_di_credito_da_clienti = (int)Enum.TipologiaDocumenti.NotadiCredito,
        Preventivi_a_clienti = (int)Enum.TipologiaDocumenti.Preventivo,
        Documenti_di_trasporto_a_clienti = (int)Enum.TipologiaDocumenti.DocumentodiTrasporto,
        Ordini_da_clienti = (int)Enum.TipologiaDocumenti.Ordine,
        Ricevute_Fiscali = (int)Enum.TipologiaDocumenti.RicevutaFiscale
    }

    /// <summary>
    /// The names RepoOrdini uses for Enum.SottoTipoFattura.
    /// </summary>
    public enum enSottoTipoDocumento
    {
        Sottotipo_Fattura = (int)Enum.SottoTipoFattura.Immediata,
        Sottotipo_Fattura_Accompagnatoria = (int)Enum.SottoTipoFattura.Accompagnatoria,
        Sottotipo_Fattura_Differita = (int)Enum.SottoTipoFattura.Differita,
        Sottotipo_Fattura_Acconto_Parz = (int)Enum.SottoTipoFattura.Acconto
    }
}
