/*
 * Models the /Archive/DeleteDentalTreatment exchange. A caller builds Request from the session,
 * patient context, status id and treatment oid, and its constructor wraps the last two in
 * RequestData. The SerializeAs names shape the outgoing message. The reply is read into Response,
 * whose single member holds ResponseData with the resulting tooth states, the prosthetics, the
 * prosthetics reported as deleted, and a teeth_to_verify string.
 */
using System.Collections.Generic;
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command DeleteDentalTreatment
    /// </summary>
    public class DeleteDentalTreatment: BaseHandler<DeleteDentalTreatment.Request, DeleteDentalTreatment.Response>
    {
        public DeleteDentalTreatment()
            : base("/Archive/DeleteDentalTreatment")
        {
        }

        [SerializeAs(Name = "delete_dental_treatment")]
        public class RequestData
        {
            public RequestData(string statusId, string treatmentOid)
            {
                StatusId = statusId;
                TreatmentOid = treatmentOid;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "treatment_oid")]
            public string TreatmentOid { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// Unlike DeleteDentalStatus, nothing here is fixed. Both identifiers are passed
            /// through unchanged and no defaults are added.
            /// </summary>
            public Request(string sessionId, string patientContextId, string statusId, string treatmentOid)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                DeleteDentalTreatment  = new RequestData(statusId, treatmentOid);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "delete_dental_treatment")]
            public RequestData DeleteDentalTreatment { get; set; }
        }

        /// <summary>
        /// DeserializeAs maps each reply element onto a property by the given name. teeth_to_verify
        /// is kept as a plain string, so any structure inside it is left to the caller.
        /// </summary>
        [DeserializeAs(Name = "delete_dental_treatment")]
        public class ResponseData
        {
            [DeserializeAs(Name = "teeth2")]
            public List<SCDentalStatus2> Teeth2 { get; set; }

            [DeserializeAs(Name = "teeth_to_verify")]
            public string TeethToVerify { get; set; }

            [DeserializeAs(Name = "prosthetics2")]
            public List<SCDentalProsthetic2> Prosthetics2 { get; set; }

            [DeserializeAs(Name = "deleted_prosthetics")]
            public List<SCDentalProsthetic2> DeletedProsthetics { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "delete_dental_treatment")]
            public ResponseData DeleteDentalTreatment { get; set; }
        }
    }
}
