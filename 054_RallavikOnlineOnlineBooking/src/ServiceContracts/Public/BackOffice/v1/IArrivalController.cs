/*
 * Back-office contract that registers a person's arrival at a clinic, returning an int.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Backoffice.v1
{
    public interface IArrivalController
    {
        int Register(string clinicId, PersonalIdentification personIdentification);
    }
}
