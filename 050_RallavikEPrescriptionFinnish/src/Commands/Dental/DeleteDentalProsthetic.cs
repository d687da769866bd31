/*
 * Posts a request to /Archive/DeleteDentalProsthetic that names one prosthetic by its id, together
 * with a status id, inside the caller's session and patient context. The reply body is read as
 * EmptyResponse, and an empty body yields a new instance. The outer Request builds its nested
 * RequestData itself from the two ids.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class DeleteDentalProsthetic : BaseHandler<DeleteDentalProsthetic.Request, EmptyResponse>
    {
        public DeleteDentalProsthetic()
            : base("/Archive/DeleteDentalProsthetic")
        {
        }

        [SerializeAs(Name = "delete_dental_prosthetic")]
        public class RequestData
        {
            /// <summary>
            /// Both ids are stored as given, with no checks. Unlike DeleteDentalContent, the item
            /// is named by prosthetic_id rather than by a content oid.
            /// </summary>
            public RequestData(string statusId, string prostheticId)
            {
                StatusId = statusId;
                ProstheticId = prostheticId;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "prosthetic_id")]
            public string ProstheticId { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId, string prostheticId)
            {
                SessionId = sessionId;
                // The patient context id is sent under context_id, next to session_id, and the
                // nested delete element follows them.
                ContextId = patientContextId;
                DeleteDentalProsthetic = new RequestData(statusId, prostheticId);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "delete_dental_prosthetic")]
            public RequestData DeleteDentalProsthetic { get; set; }
        }
    }
}
