/*
 * Response with no fields beyond those shared by every response.
 */
namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class SetGuardianAccessResponse : Response
    {
    }
}
