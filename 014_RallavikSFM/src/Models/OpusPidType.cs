namespace Rallavik.SFM.Models
{
    /// <summary>
    /// Which national identifier system a PID belongs to: SSN, D-number, or the XXX system that
    /// carries ActorGuid values.
    /// </summary>
    public enum OpusPidType
    {
        SSN,
        DNumber,
        XXX
    }
}
