/*
 * Backend contract that uploads a logo's raw bytes under a string id.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface ILogoController
    {
        void PostLogo(string id, byte[] filecontents);
   }
}
