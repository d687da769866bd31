/*
 * Backend contract with one argument-free call that returns an Account model.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IAccountController
    {
        Rallavik.Online.OnlineBooking.Model.Account GetAccount();
    }
}
