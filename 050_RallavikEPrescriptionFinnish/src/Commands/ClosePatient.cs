/*
 * Defines the close-patient call, passed to BaseHandler with its path. The request carries the
 * session id and an optional close_patient block with the prescription check mode. The response
 * nests the close_patient data under a response root.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    public class ClosePatient : BaseHandler<ClosePatient.Request, ClosePatient.Response>
    {
        public ClosePatient()
            : base("/Patient/Close")
        {

        }

        [SerializeAs(Name = "close_patient")]
        public class ClosePatientRequest
        {
            [SerializeAs(Name = "prescription_check_mode")]
            public string PrescriptionCheckMode { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// Only the session id is set here, so ClosePatient stays null unless the caller
            /// assigns it before sending.
            /// </summary>
            public Request(string sessionId)
            {
                SessionId = sessionId;
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }
            [SerializeAs(Name = "close_patient")]
            public ClosePatientRequest ClosePatient { get; set; }
        }

        [DeserializeAs(Name = "close_patient")]
        public class ClosePatientResponse
        {
            /// <summary>
            /// Every field is kept as the string received, so the caller must parse the unsent
            /// count and expiration time.
            /// </summary>
            [DeserializeAs(Name = "context_id")]
            public string ContextId { get; set; }
            [DeserializeAs(Name = "unsent_prescription_count")]
            public string UnsentPrescriptionCount { get; set; }
            [DeserializeAs(Name = "unsent_prescription_expiration_time")]
            public string UnsentPrescriptionExpirationTime { get; set; }
        }


        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "close_patient")]
            public ClosePatientResponse ClosePatient { get; set; }
        }
    }
}
