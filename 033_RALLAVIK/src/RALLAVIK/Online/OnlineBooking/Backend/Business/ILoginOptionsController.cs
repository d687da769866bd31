/*
 * Contract returning the SMS login options for a given personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface ILoginOptionsController {
        SmsLoginOptions GetSmsLoginOptions(PersonalIdentification personIdentity);
    }
}
