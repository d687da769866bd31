/*
 * Backend contract to add, list and delete public certificates, with deletion done by string id.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    using Model;

    public interface ICertificateController
    {
        void AddCertificate(PublicCertificate pCertificate);

        PublicCertificate[] GetCertificates();

        void DeleteCertificate(string id);
    }
}
