namespace JalleNor.Azioni.Enumeratori
{
    /// <summary>
    /// Kinds of action sent by the schedulers; the values are Bas_TipoAzioni.IdTipoAzione.
    /// </summary>
    public enum EnumSendAzioni : byte
    {
        Email = 2,
        Sms = 3
    }
}
