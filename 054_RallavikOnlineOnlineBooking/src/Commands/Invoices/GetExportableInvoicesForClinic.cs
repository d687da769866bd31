/*
 * Request and response for the exportable invoices of one clinic in one database. The request has
 * optional due-date and creation-date windows, a highest invoice status and a subscription filter,
 * and the response returns invoice references.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Invoices
{
	using System;
	using System.Collections.Generic;
	using System.Linq;
	using System.Runtime.Serialization;
	using Rallavik.Online.OnlineBooking.Enums;
	using Rallavik.Online.OnlineBooking.Model.Invoices;

	public sealed class GetExportableInvoicesForClinic
    {
        public class Request : SingleDatabaseRequest
        {
            public Request() { }

            public Request(int clinicId, Guid rallavikDatabaseId) : base(rallavikDatabaseId)
            {
                this.ClinicId = clinicId;
            }

            [DataMember(Order = 1, IsRequired = true)]
            public int ClinicId { get; set; }

            /// <summary>
            /// Each date bound is nullable, so either side of a window can be left open.
            /// </summary>
            [DataMember(Order = 2)]
            public DateTime? DueAfterDate { get; set; }

            [DataMember(Order = 3)]
            public DateTime? DueBeforeDate { get; set; }

            /// <summary>
            /// This is nullable; leaving it null sends no status bound.
            /// </summary>
            [DataMember(Order = 4)]
            public InvoiceStatus? MaxStatus { get; set; }

            /// <summary>
            /// This is not nullable, so an unset value arrives as All (0) rather than as missing.
            /// </summary>
            [DataMember(Order = 5)]
            public SubscriptionFilter SubscriptionFilter { get; set; }

            [DataMember(Order = 6)]
            public DateTime? CreatedAfter { get; set; }

            [DataMember(Order = 7)]
            public DateTime? CreatedBefore { get; set; }
        }

        public class Response : Rallavik.Online.OnlineBooking.Commands.Response
        {
            [DataMember(Order = 0)]
            public IEnumerable<InvoiceOnlineReference> Items { get; set; } = Enumerable.Empty<InvoiceOnlineReference>();
        }
    }
}
