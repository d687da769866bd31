// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum MessageSubType
    {
        // 055's frmScheduler: the patient of a booking has arrived (the Patient message); no other code gives a value: new.
        PatientArrived = 1
    }
}
