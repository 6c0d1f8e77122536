/*
 * Holds one row from FE_DatiCessionarioCommittente that carries buyer identity, delivery route and
 * document-level data together. GSFattura uses dataOrdine as the document date and NumeroDocumento
 * as its number.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace FEImplementation.DataModel
{
    public class FE_DatiCessionarioCommittente
    {
        [Key]
        public long idOrdine { get; set; }
        public DateTime dataOrdine { get; set; }
        public long? numero { get; set; }
        public string FECodIdentificativoDestinatario { get; set; }
        public string Pec { get; set; }
        /// <summary>
        /// The value 1 sends by the Pec address with format FPR12 and recipient code 0000000. Any
        /// other value uses FECodIdentificativoDestinatario.
        /// </summary>
        public byte FEFlgViaPec { get; set; }

        [StringLength(50)]
        public string IdFiscaleIVACodiceFiscale { get; set; }

        /// <summary>
        /// When this is non-empty, it and IdFiscaleIVAIdPaese form the buyer's VAT id, and
        /// IdFiscaleIVACodiceFiscale is not used.
        /// </summary>
        [StringLength(50)]
        public string IdFiscaleIVAIdCodice { get; set; }

        [StringLength(2)]
        public string IdFiscaleIVAIdPaese { get; set; }

        [StringLength(200)]
        public string CessionarioCommittenteRagioneSociale { get; set; }

        [StringLength(200)]
        public string CessionarioCommittenteCognome { get; set; }

        [StringLength(200)]
        public string CessionarioCommittenteNome { get; set; }

        [StringLength(2)]
        public string CessionarioCommittenteSiglaNazione { get; set; }
        public string CessionarioCommittenteIndirizzo { get; set; }
        public string CessionarioCommittenteCap { get; set; }
        public string CessionarioCommittenteSiglaProvincia { get; set; }
        public string CessionarioCommittenteComune { get; set; }
        public string TipoDocumento { get; set; }
        public string NumeroDocumento { get; set; }
        public string Valuta { get; set; }
        public decimal ImportoTotaleDocumento { get; set; }
        /// <summary>
        /// The value 1 sets BolloVirtuale to SI, and other values leave it untouched.
        /// </summary>
        public byte FlgBolloVirtuale { get; set; }
    }
}
