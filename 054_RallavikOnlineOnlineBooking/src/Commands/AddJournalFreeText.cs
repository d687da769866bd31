/*
 * Wraps one journal free-text entry as a request bound to a single database and pairs it with an
 * empty result. The database id comes from the entry itself rather than a separate argument.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Journal;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class AddJournalFreeText
    {
        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            /// <summary>
            /// Private, so code outside the class must build the command from an entry.
            /// </summary>
            private Command()
            {
            }

            /// <summary>
            /// entry must not be null, because its DatabaseId is read for the base constructor
            /// before the body runs.
            /// </summary>
            public Command(JournalFreeTextEntry entry)
                : base(entry.DatabaseId)
            {
                Entry = entry;
            }

            [DataMember]
            public JournalFreeTextEntry Entry { get; private set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
        }
    }
}
