using System;

namespace OPUS.Main
{
    /// <summary>
    /// No zero member, so default(eGuardianType) is not One or Two.
    /// </summary>
    [Serializable]
    public enum eGuardianType
    {
        One = 1,
        Two = 2,
        // 032's SMS.cs: the first and the second guardian.
        IsPrimaryGuardian = One,
        IsSecondaryGuardian = Two
    }
}
