/*
 * Client contract to post an account activation and answer a boolean ping.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface IAccountActivationV1Controller
{
    void PostAccountActivation(Model.AccountActivation pActivation);
    bool GetPing();
}
