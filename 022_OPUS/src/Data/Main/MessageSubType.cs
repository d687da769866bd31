// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum MessageSubType
    {
        // 055's frmScheduler: the patient of a booking has arrived (the Patient message); no value in the first commit: new.
        PatientArrived = 1
    }
}
