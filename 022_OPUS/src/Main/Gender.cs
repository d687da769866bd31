// For 006's rpt_AdverseReport_NO, which reads it as OpusEnums.Gender, OpusEnums being OPUS.Main as in 056: the patient's sex byte
// (MainActor.Sex) in the program's numbering, 1 male and 2 female (ISO 5218, as RemittancePatient.Sex).
namespace OPUS.Main
{
    public enum Gender : byte
    {
        male = 1,
        female = 2
    }
}
