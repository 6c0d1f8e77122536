// Stands in for the FatturaElettronica library's FatturaElettronica.Defaults: the kind of
// invoice an instance is created for.
namespace FatturaElettronica.Defaults
{
    public enum Instance
    {
        /// <summary>Invoice between private parties: format FPR12.</summary>
        Privati
    }
}
