namespace OPUS.UI.Main
{
    /// <summary>
    /// None = 0 (bitvis)
    /// SSN = 1
    /// BirthDate = 2
    /// Masked = 4
    /// </summary>
    public enum SSNControlType
    {
        None = 0,
        SSN = 1, //1
        BirthDate = SSN * 2, // 2
        Masked = BirthDate * 2 //4
    }
}
