/*
 * Admin lookup that returns certificate info entries for a string id.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1.Admin
{
    public interface ICertificateAdminController
    {
        Model.CertificateAdminInfo[] Get(string id);
    }
}
