/*
 * Groups a command that marks one invoice at one clinic as exported with a result that has no
 * fields.
 */
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class SetInvoiceExported
    {
        public SetInvoiceExported()
        {
        }

        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            private Command()
            {
            }

            /// <summary>
            /// The database ID is not passed to the base, so RallavikDatabaseID keeps its default
            /// until it is assigned.
            /// </summary>
            public Command(int invoiceId, string clinicId)
            {
                InvoiceId = invoiceId;
                ClinicId = clinicId;
            }

            [DataMember(Order = 1)]
            [Required]
            public int InvoiceId { get; set; }

            /// <summary>
            /// Under DataAnnotations validation, Required rejects a ClinicId that is null or empty.
            /// </summary>
            [DataMember(Order = 2)]
            [Required]
            public string ClinicId { get; set; }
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
