/*
 * Returns the patient's invoices as a sequence, which has no default and is null unless assigned.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetAllInvociesForPatientResponse : Response
    {
        public IEnumerable<Invoice> Invoices { get; set; }
    }
}
