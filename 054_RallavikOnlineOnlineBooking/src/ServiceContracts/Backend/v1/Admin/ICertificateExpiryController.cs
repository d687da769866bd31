/*
 * Admin contract that runs a certificate expiry check, returning an int.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1.admin
{
    public interface ICertificateExpiryController
    {
        int PerformExpiryCheck();
    }
}
