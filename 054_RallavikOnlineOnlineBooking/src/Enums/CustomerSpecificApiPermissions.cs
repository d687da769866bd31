/*
 * Fixed set of four API permissions grouped as customer-specific. The field is a public static
 * list, so every caller in the process shares and can change the same instance.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Enums
{
    public static class CustomerSpecificApiPermissions
    {
        public static List<APIPermission> Permissions = new List<APIPermission>()
        {
            APIPermission.ToothInsurance,
            APIPermission.Evtafen,
            APIPermission.Optin,
            APIPermission.HelseNorge
        };
    }
}
