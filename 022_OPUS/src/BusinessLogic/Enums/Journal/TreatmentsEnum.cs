/*
 * Two treatment kinds numbered 0 and 1, so KOMPOSIT is the default value.
 */
namespace OPUS.BusinessLogic.Enums.Journal
{
    public enum TreatmentsEnum
    {
        KOMPOSIT,
        EXCTRACTION,
    }
}
