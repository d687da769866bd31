/*
 * Backend contract for reading administration settings. An overload also takes a minimal backend
 * version string.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IAdministrationSettingController
    {
        AdministrationSettings GetAdministrationSettings();
        AdministrationSettings GetAdministrationSettings(string minimalBackendVersion);
    }
}
