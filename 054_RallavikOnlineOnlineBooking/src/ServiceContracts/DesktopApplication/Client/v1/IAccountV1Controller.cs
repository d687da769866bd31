/*
 * Client contract with one parameterless call returning a Model.Account.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface IAccountV1Controller
{
    Model.Account GetAccount();
}
