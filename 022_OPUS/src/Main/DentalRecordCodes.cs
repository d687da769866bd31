namespace OPUS.Main
{
    /// <summary>
    /// Journal (Kode) codes of dental record entries, as the classic program numbers them
    /// (007 MainOpus: oKodeAlertLockTekst = 21002).
    /// </summary>
    public static class DentalRecordCodes
    {
        public const short AlertLockTekst = 21002;
    }
}
