/*
 * Backend contract to create, list, read, replace and delete Subdomain entries. The single read
 * and the delete take a string id.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface ISubdomainController
    {
        void AddSubdomain(Subdomain pSubdomain);

        Subdomain[] GetSubdomains();

        Subdomain GetSubdomain(string id);

        void PutSubdomain(Subdomain subdomain);

        void DeleteSubdomain(string id);
    }
}
