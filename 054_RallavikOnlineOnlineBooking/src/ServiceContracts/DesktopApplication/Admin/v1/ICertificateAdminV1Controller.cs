/*
 * Admin contract returning CertificateAdminInfo entries for a string id.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Admin.v1;
public interface ICertificateAdminV1Controller
{
    global::Rallavik.Online.OnlineBooking.Model.CertificateAdminInfo[] Get(string id);
}
