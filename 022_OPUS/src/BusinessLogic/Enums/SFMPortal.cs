// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum SFMPortal
    {
        None = 0,
        Patient = 1,
        Enterprise = 2,
        HealthCare = 3,
        // 056's SFMActivatePatient opens a patient's data in the patient portal under this name.
        Exportportalen = Patient
    }
}
