using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    /// <summary>
    /// Groups the command and result for revoking consent to the journal.
    /// </summary>
    public class RevokeJournalConsent
    {
        public RevokeJournalConsent()
        {
        }

        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            /// <summary>
            /// Does not call the base constructor with a database ID, so RallavikDatabaseID stays
            /// empty unless set afterwards.
            /// </summary>
            public Command(NTHFConsentRevocation parameters)
            {
                Parameters = parameters;
            }

            [DataMember(Order = 1)]
            public NTHFConsentRevocation Parameters { get; set; }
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
