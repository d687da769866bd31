/*
 * Carries one personal identification used to fetch prescriptions.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPrescriptionRequest : Request
    {
        public GetPrescriptionRequest() { }
        public PersonalIdentification PersonalNumber { get; set; }
    }
}
