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
        BirthDateAndNameOnly 
    }
}
