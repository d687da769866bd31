// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaInfoMessage
    {
        None = 0,
        SeparateAgreement = 1,
        S1PatientHasFnr = 2,
        Nordic = 3
    }
}
