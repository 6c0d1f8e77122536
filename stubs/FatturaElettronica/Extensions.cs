// Stands in for the FatturaElettronica library's validation (FatturaElettronica.Extensions):
// Validate checks the FatturaPA 1.2 rules on the fields GSFattura fills in.
using FatturaElettronica.Common;
using FatturaElettronica.Ordinaria;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi;
using FluentValidation;
using FluentValidation.Results;

namespace FatturaElettronica.Extensions
{
    public static class FatturaExtensions
    {
        public static ValidationResult Validate(this FatturaOrdinaria fattura)
        {
            return new FatturaOrdinariaValidator().Validate(fattura);
        }
    }

    /// <summary>
    /// Checks only the fields named in the rules below, with plain messages. The library's
    /// validator also checks the other blocks and fields of the format, so an invoice that passes
    /// here may still fail there.
    /// </summary>
    class FatturaOrdinariaValidator : AbstractValidator<FatturaOrdinaria>
    {
        public FatturaOrdinariaValidator()
        {
            RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.IdTrasmittente).SetValidator(new IdFiscaleIVAValidator());
            RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.ProgressivoInvio).NotEmpty().MaximumLength(10);
            RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione).Must(f => f == "FPA12" || f == "FPR12");
            RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario).NotEmpty()
                .Length(6).When(x => x.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione == "FPA12", ApplyConditionTo.CurrentValidator)
                .Length(7).When(x => x.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione == "FPR12", ApplyConditionTo.CurrentValidator);

            RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA).SetValidator(new IdFiscaleIVAValidator());
            RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica).SetValidator(new AnagraficaValidator());
            RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.RegimeFiscale).NotEmpty();
            RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.Sede).SetValidator(new LocalitàValidator());
            When(x => !string.IsNullOrEmpty(x.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.NumeroREA), () =>
            {
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.Ufficio).NotEmpty().Length(2);
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.StatoLiquidazione).NotEmpty();
            });

            RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici)
                .Must(d => !string.IsNullOrEmpty(d.IdFiscaleIVA.IdCodice) || !string.IsNullOrEmpty(d.CodiceFiscale))
                .WithMessage("IdFiscaleIVA o CodiceFiscale obbligatorio");
            RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA).SetValidator(new IdFiscaleIVAValidator())
                .When(x => !string.IsNullOrEmpty(x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdCodice));
            RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica).SetValidator(new AnagraficaValidator());
            RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.Sede).SetValidator(new LocalitàValidator());

            RuleFor(x => x.FatturaElettronicaBody).NotEmpty();
            RuleForEach(x => x.FatturaElettronicaBody).ChildRules(b =>
            {
                b.RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.TipoDocumento).NotEmpty();
                b.RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Divisa).NotEmpty();
                b.RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Data).NotEmpty();
                b.RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Numero).NotEmpty().MaximumLength(20);
                b.RuleFor(x => x.DatiBeniServizi.DettaglioLinee).NotEmpty();
                b.RuleForEach(x => x.DatiBeniServizi.DettaglioLinee).SetValidator(new DettaglioLineeValidator());
                b.RuleFor(x => x.DatiBeniServizi.DatiRiepilogo).NotEmpty();
                b.RuleForEach(x => x.DatiBeniServizi.DatiRiepilogo).ChildRules(r =>
                    r.RuleFor(x => x.Natura).NotEmpty().When(x => x.AliquotaIVA == 0));
            });
        }
    }

    class IdFiscaleIVAValidator : AbstractValidator<IdFiscaleIVA>
    {
        public IdFiscaleIVAValidator()
        {
            RuleFor(x => x.IdPaese).NotEmpty().Length(2);
            RuleFor(x => x.IdCodice).NotEmpty().MaximumLength(28);
        }
    }

    class AnagraficaValidator : AbstractValidator<Anagrafica>
    {
        public AnagraficaValidator()
        {
            RuleFor(x => x).Must(a => !string.IsNullOrEmpty(a.Denominazione) || (!string.IsNullOrEmpty(a.Nome) && !string.IsNullOrEmpty(a.Cognome)))
                .WithMessage("Denominazione oppure Nome e Cognome obbligatori");
        }
    }

    class LocalitàValidator : AbstractValidator<Località>
    {
        public LocalitàValidator()
        {
            RuleFor(x => x.Indirizzo).NotEmpty();
            RuleFor(x => x.CAP).NotEmpty().Matches("^[0-9]{5}$");
            RuleFor(x => x.Comune).NotEmpty();
            RuleFor(x => x.Provincia).Length(2).When(x => !string.IsNullOrEmpty(x.Provincia));
            RuleFor(x => x.Nazione).NotEmpty().Length(2);
        }
    }

    class DettaglioLineeValidator : AbstractValidator<DettaglioLinee>
    {
        public DettaglioLineeValidator()
        {
            RuleFor(x => x.NumeroLinea).GreaterThan(0);
            RuleFor(x => x.Descrizione).NotEmpty();
            RuleFor(x => x.Natura).NotEmpty().When(x => x.AliquotaIVA == 0);
        }
    }
}
