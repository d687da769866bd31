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
        IsSecondaryGuardian = Two,
        // 032's PatientUIBase pieces: the first and the second guardian under the names of their versions
        // (MotherOrFather is the first, paired with Second for the two invoice boxes).
        First = One,
        Second = Two,
        GuardianParent1 = One,
        GuardianParent2 = Two,
        MotherOrFather = One,
        Guardian_1 = One,
        Guardian_2 = Two
    }
}
