/*
 * Backend contract to post an account activation, plus a parameterless GetPing returning bool.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IAccountActivationController
    {
        void PostAccountActivation(AccountActivation pActivation);

        bool GetPing();
    }
}
