/*
 * Response returned when a patient is checked. Its Demand flags tell the caller which details must
 * still be supplied: guardian personal number, name, address, mobile or email. Only the DataMember
 * properties are serialized.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Commands;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    [DataContract]
    public class CheckPatientResponse : Response
    {
        [DataMember]
        public bool DemandGuardianPersonalNo { get; set; }

        [DataMember]
        public bool DemandName { get; set; }

        [DataMember]
        public bool DemandAdress { get; set; }

        [DataMember]
        public bool DemandMobile { get; set; }

        [DataMember]
        public bool DemandEmail { get; set; }

        public CheckPatientResponse() : base()
        {
        }

        /// <summary>
        /// Error form of the response; every Demand flag keeps its default of false.
        /// </summary>
        public CheckPatientResponse(int errorCode, string errorMessage)
        {
            ErrorCode = errorCode;
            ErrorMessage = errorMessage;
        }
    }
}
