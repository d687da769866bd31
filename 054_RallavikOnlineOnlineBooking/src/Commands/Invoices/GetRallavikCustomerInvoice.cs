/*
 * Request and response for fetching one customer invoice by id from one database.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Invoices
{
	using Rallavik.Online.OnlineBooking.Model.Invoices;
	using System;
	using System.Runtime.Serialization;

	public class GetRallavikCustomerInvoice
	{
		public class Request : SingleDatabaseRequest
		{
			public Request()
			{}

			public Request(int invoiceId, Guid rallavikDatabaseId) : base(rallavikDatabaseId)
			{
				this.InvoiceId = invoiceId;
			}

			/// <summary>
			/// Required in the serialized form, so it is always written, even as the 0 that the
			/// empty constructor leaves.
			/// </summary>
			[DataMember(Order = 1, IsRequired = true)]
			public int InvoiceId { get; set; }
		}

		public class Response : Rallavik.Online.OnlineBooking.Commands.Response
		{
			[DataMember(Order = 0)]
			public RallavikCustomerInvoice Invoice { get; set; }
		}
	}
}
