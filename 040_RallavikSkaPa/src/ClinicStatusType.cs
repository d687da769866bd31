/*
 * Clinic status enum; attributes map Opus "True"/"False" to "A"/"N".
 */
namespace Rallavik.SkaPa
{
    public enum ClinicStatusType
    {
        [SkaPaOpusValue("True", "A", "Aktiv")]
        Active,
        [SkaPaOpusValue("False", "N", "Nedlagd//Avslutad")]
        Closed
    }
}
