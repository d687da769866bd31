using System.Threading.Tasks;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    /// <summary>
    /// Gets access tokens for the HelseNorge API.
    /// </summary>
    public interface IHelseNorgeAuthenticationClient
    {
        /// <summary>
        /// Retrieves a JWT access token
        /// </summary>
        /// <returns>JWT access token</returns>
        Task<string> GetToken();
    }
}
