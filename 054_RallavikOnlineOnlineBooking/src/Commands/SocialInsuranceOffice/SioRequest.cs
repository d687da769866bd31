/*
 * Base for the social insurance office requests, adding nothing to Request.
 */
namespace Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice
{
    public class SioRequest : Request
    {
    }
}
