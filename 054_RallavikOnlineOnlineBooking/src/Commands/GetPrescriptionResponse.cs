/*
 * Returns prescriptions as a sequence, which stays null unless the handler sets it.
 */
using Rallavik.Online.OnlineBooking.Model.Prescription;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPrescriptionResponse : Response
    {
        public GetPrescriptionResponse() { }
        public IEnumerable<Prescription> Prescriptions { get; set; }
    }
}
