/*
 * Asks which contact options exist for one person and returns them as SMS login options.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetContactOptions
    {
        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// Private, so code outside the class must supply a personal identification to build
            /// the command.
            /// </summary>
            private Command()
            {
            }

            public Command(PersonalIdentification personalNumber)
            {
                PersonalNumber = personalNumber;
            }

            /// <summary>
            /// The private setter fixes the value at construction; data-contract deserialization
            /// can still assign it.
            /// </summary>
            [DataMember]
            public PersonalIdentification PersonalNumber { get; private set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            [DataMember(Order = 1)]
            public SmsLoginOptions Options { get; set; }
        }
    }
}
