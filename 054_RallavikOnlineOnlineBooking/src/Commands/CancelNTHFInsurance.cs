/*
 * Holds the data contracts for cancelling an NTHF insurance: Command carries the cancel
 * parameters, and Result adds nothing to Response.
 */
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    /// <summary>
    /// Groups the command and result for cancelling an insurance with NTHF parameters.
    /// </summary>
    public sealed class CancelNTHFInsurance
    {
        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// The private constructor keeps a parameterless way to create a Command inside the
            /// class, while callers outside it must pass parameters.
            /// </summary>
            private Command()
            {
            }

            public Command(NTHFCancelParameters parameters)
            {
                Parameters = parameters;
            }

            [DataMember(Order = 1)]
            public NTHFCancelParameters Parameters { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
        }
    }
}
