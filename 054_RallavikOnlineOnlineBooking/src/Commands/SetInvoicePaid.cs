/*
 * Groups a command that marks one invoice as paid with a result that has no fields.
 */
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class SetInvoicePaid
    {
        public SetInvoicePaid()
        {
        }

        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            private Command()
            {
            }

            /// <summary>
            /// Only the invoice ID is set here; RallavikDatabaseID keeps its default until it is
            /// assigned.
            /// </summary>
            public Command(int invoiceId)
            {
                InvoiceId = invoiceId;
            }

            [DataMember(Order = 1)]
            [Required]
            public int InvoiceId { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            public Result()
            {
            }
        }
    }
}
