/*
 * Four tooth layout choices numbered 0 to 3 by order, so VIEW_FULL is the default value.
 */
namespace OPUS.BusinessLogic.Enums.Journal
{
    public enum ToothLayoutEnum
    {
        VIEW_FULL,
        VIEW_FACEONLY,
        VIEW_ROOTONLY,
        VIEW_ROOTANDFACE_SEPARATED,
    }
}
