/*
 * Pairs a request for a patient's unexported invoices at one clinic, filtered by subscription,
 * with a response that holds those invoices.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    /// <summary>
    /// Aimed at one database through RallavikDatabaseID from the base type.
    /// </summary>
    public class GetUnexportedInvociesForPatientRequest : SingleDatabaseRequest
    {
        /// <summary>
        /// None of these properties has a data member attribute and there is no explicit
        /// constructor, so every value must be set after the object is created.
        /// </summary>
        public PersonalIdentification PatientId { get; set; }
        public int ClinicId { get; set; }
        public SubscriptionFilter SubscriptionFilter { get; set; }
    }

    public class GetUnexportedInvociesForPatientResponse : Response
    {
        public IEnumerable<Invoice> Invoices { get; set; }
    }
}
