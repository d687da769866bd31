/*
 * Client contract to add, list and delete PublicCertificate entries, deleting by string id.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface ICertificateV1Controller
{
    void AddCertificate(Model.PublicCertificate pCertificate);
    Model.PublicCertificate[] GetCertificates();
    void DeleteCertificate(string id);
}
