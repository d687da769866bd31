/*
 * Groups the command and the result for fetching the treatments of one tooth of one patient. The
 * outer class holds no data and only names the pair. The command carries the patient and the tooth
 * number, and the result carries the treatments.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetToothTreatments
    {
        public GetToothTreatments()
        {
        }

        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// Outside code must pass both the patient and the tooth number, because this
            /// no-argument constructor is private.
            /// </summary>
            private Command()
            {
            }

            public Command(PersonalIdentification patientSSN, int toothNumber)
            {
                PersonalIdentification = patientSSN;
                ToothNumber = toothNumber;
            }

            [DataMember(Order = 1)]
            public PersonalIdentification PersonalIdentification { get; set; }
            [DataMember(Order = 2)]
            public int ToothNumber { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            public Result()
            {
            }

            /// <summary>
            /// Stays null unless the handler fills it.
            /// </summary>
            [DataMember(Order = 1)]
            public ToothTreatments Treatments { get; set; }
        }
    }
}
