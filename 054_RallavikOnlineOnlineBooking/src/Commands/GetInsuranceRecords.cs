/*
 * Fetches insurance record rows for a set of list parameters. The command takes the parameters
 * once, at construction, and the result returns the rows as a sequence.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetInsuranceRecords
    {
        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// This is the only constructor, so code that builds a command must pass the
            /// parameters; the private setter then stops callers from replacing them.
            /// </summary>
            public Command(NTHFRecordListParameters parameters)
            {
                Parameters = parameters;
            }

            [DataMember(Order = 1)]
            public NTHFRecordListParameters Parameters { get; private set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            [DataMember(Order = 1)]
            public IEnumerable<NTHFRecordRow> Rows { get; set; }
        }
    }
}
