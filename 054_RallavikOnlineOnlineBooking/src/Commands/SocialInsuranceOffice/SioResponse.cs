/*
 * Abstract base for the social insurance office responses, adding nothing to Response.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice
{
    public abstract class SioResponse : Response
    {
    }
}
