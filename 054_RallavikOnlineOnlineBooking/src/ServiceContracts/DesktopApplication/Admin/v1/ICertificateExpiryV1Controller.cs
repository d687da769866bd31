/*
 * Admin contract that runs a certificate expiry check, returning an int.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Admin.v1;
public interface ICertificateExpiryV1Controller
{
    int PerformExpiryCheck();
}
