/*
 * Enum of clinic place types, each tagged with its mapped codes.
 */
namespace Rallavik.SkaPa
{
    public enum ClinicPlaceTypeCodeType
    {
        [SkaPaOpusValue("M", "M", "Mottagning")]
        Reception
    }
}
