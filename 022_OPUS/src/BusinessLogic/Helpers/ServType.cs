namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// ServProvider is zero and so the default.
    /// </summary>
    public enum ServType
    {
        ServProvider,
        Requester
    }

    /// <summary>
    /// Fnr is zero, the default for an unset status.
    /// </summary>
    public enum EeaIdStatus
    {
        Fnr,
        DNumber,
        BirthDateAndNameOnly,
        // 023's and 062's claim writers (IsBlockedForEea) check the EEA patient, whom only birth date and name identify
        // and whom the coverage lock (EeaRules.IsCoverageLockActive) stops, under these names.
        Eea = BirthDateAndNameOnly,
        UnderCoverage = BirthDateAndNameOnly
    }
}
