/*
 * Returns AdministrationSettings, with an overload taking a minimal backend version string.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface IAdministrationSettingV1Controller
{
    Model.AdministrationSettings GetAdministrationSettings();
    Model.AdministrationSettings GetAdministrationSettings(string minimalBackendVersion);
}
