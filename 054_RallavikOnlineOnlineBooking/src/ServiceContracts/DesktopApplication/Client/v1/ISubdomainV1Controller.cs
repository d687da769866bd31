/*
 * Adds, lists, fetches, replaces and deletes Subdomain entries, where lookup and delete use a
 * string id.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface ISubdomainV1Controller
{
    void AddSubdomain(Model.Subdomain pSubdomain);
    Model.Subdomain[] GetSubdomains();
    Model.Subdomain GetSubdomain(string id);
    void PutSubdomain(Model.Subdomain subdomain);
    void DeleteSubdomain(string id);
}
