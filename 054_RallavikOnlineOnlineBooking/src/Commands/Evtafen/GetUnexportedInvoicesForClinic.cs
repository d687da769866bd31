/*
 * Request and response for the unexported invoices of one clinic in one database. Optional fields
 * carry a start date, a birth date and extra digits, and the response returns InvoiceV2 items.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Evtafen
{
	using Rallavik.Online.OnlineBooking.Model.Invoices;
	using System;
	using System.Collections.Generic;
	using System.Linq;
	using System.Runtime.Serialization;

	public sealed class GetUnexportedInvoicesForClinic
    {
		public class Request : SingleDatabaseRequest
        {
			/// <summary>
			/// Empty constructor for serializers; ClinicId stays 0 until it is set.
			/// </summary>
			public Request() { }

			public Request(int clinicId, Guid rallavikDatabaseId) : base(rallavikDatabaseId)
            {
				this.ClinicId = clinicId;
            }

            [DataMember(Order = 1, IsRequired = true)]
            public int ClinicId { get; set; }

            [DataMember(Order = 2)]
            public DateTime? FromDate { get; set; }

            [DataMember(Order = 3)]
            public DateTime? BirthDate { get; set; }

            [DataMember(Order = 4)]
            public string ExtraDigits { get; set; }
        }

        public class Response : Rallavik.Online.OnlineBooking.Commands.Response
        {
            [DataMember(Order = 0)]
            public IEnumerable<InvoiceV2> Items { get; set; } = Enumerable.Empty<InvoiceV2>();
        }
    }
}
