/*
 * Certificate kinds numbered 1 to 8. The default value 0 has no named member.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public enum CertificateType
    {
        SwedishSIO = 1,
        QuavoRo = 2,
        IntelliCount = 3,
        eRecept = 4,
        NavetPP = 5,
        NavetNS = 6,
        LANVIVIO     = 7,
        OPEC    = 8,
    }
}
