/*
 * Two tooth kinds by declaration order, so PERMANENT, at 0, is the default value.
 */
namespace OPUS.BusinessLogic.Enums.Journal
{
    public enum ToothTypesEnum
    {
        PERMANENT,
        MILK,
    }
}
