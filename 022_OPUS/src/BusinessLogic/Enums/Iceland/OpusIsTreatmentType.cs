/*
 * Two treatment kinds: Dental is 0 and Ortho is 1, by declaration order.
 */
namespace OPUS.BusinessLogic.Enums.Iceland
{
    public enum OpusIsTreatmentType
    {
        Dental,
        Ortho,
    }
}
