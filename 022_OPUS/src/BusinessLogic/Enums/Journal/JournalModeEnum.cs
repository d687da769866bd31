/*
 * Four journal modes numbered explicitly 1 to 4, so a default-initialized value, 0, names no mode.
 */
namespace OPUS.BusinessLogic.Enums.Journal
{
    public enum JournalModeEnum
    {
        STATUS = 1,
        CLINICAL_FINDINGS = 2,
        THERAPY_PLANNING = 3,
        FINISHED_TREATMENT = 4,
    }
}
