/*
 * Asks for one patient's invoices, with the patient given by personal identification and the
 * results narrowed by a subscription filter; it derives from Request, not SingleDatabaseRequest.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetAllInvociesForPatientRequest : Request
    {
        public PersonalIdentification PatientId { get; set; }
        public SubscriptionFilter SubscriptionFilter { get; set; }

    }
}
