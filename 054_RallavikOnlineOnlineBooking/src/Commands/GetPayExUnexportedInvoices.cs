/*
 * Request and reply for invoices of one person at one clinic. Command carries an int clinic id and
 * a PersonalIdentification, and Result returns a sequence of Model.Invoices.Invoice.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPayExUnexportedInvoices
    {
        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            /// <summary>
            /// This parameterless constructor is public, unlike the private one in GetPayExSms.
            /// Callers may build the command empty and set ClinicId and Identification afterwards.
            /// </summary>
            public Command() : base() { }

            public Command(int clinicId, PersonalIdentification identification)
            {
                ClinicId = clinicId;
                Identification = identification;
            }

            [DataMember(Order = 1)]
            public int ClinicId { get; set; }
            [DataMember(Order = 2)]
            public PersonalIdentification Identification { get; set; }
        }
        public sealed class Result : Response
        {
            [DataMember(Order = 1)]
            public IEnumerable<Model.Invoices.Invoice> Invoices { get; set; }
        }
    }
}
