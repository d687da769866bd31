/*
 * Groups a command that carries insurance registration parameters with a result that has no
 * fields. The outer class holds no data and only names the pair.
 */
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class RegisterNTHFInsurance
    {
        public RegisterNTHFInsurance()
        {
        }

        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// Outside code must build a command through the constructor that takes parameters,
            /// because this no-argument form is private.
            /// </summary>
            private Command()
            {
            }

            public Command(NTHFRegisterParameters parameters)
            {
                Parameters = parameters;
            }

            [DataMember(Order = 1)]
            public NTHFRegisterParameters Parameters { get; set; }
        }

        /// <summary>
        /// Marked as a data contract, like Command.
        /// </summary>
        [DataContract]
        public sealed class Result : Response
        {
            public Result()
            {
            }
        }
    }
}
