/*
 * Posts a request to /Archive/DeleteDentalContent that names one dental content by its oid,
 * together with a status id, inside the caller's session and patient context. The reply body is
 * read as EmptyResponse, and an empty body yields a new instance. The outer Request builds its
 * nested RequestData itself from the two ids.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class DeleteDentalContent : BaseHandler<DeleteDentalContent.Request, EmptyResponse>
    {
        public DeleteDentalContent()
            : base("/Archive/DeleteDentalContent")
        {
        }

        [SerializeAs(Name = "delete_dental_content")]
        public class RequestData
        {
            /// <summary>
            /// Both ids are stored as given, with no checks.
            /// </summary>
            public RequestData(string statusId, string contentOid)
            {
                StatusId = statusId;
                ContentOid = contentOid;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "content_oid")]
            public string ContentOid { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId, string contentOid)
            {
                SessionId = sessionId;
                // The patient context id is sent under context_id, next to session_id, and the
                // nested delete element follows them.
                ContextId = patientContextId;
                DeleteDentalContent = new RequestData(statusId, contentOid);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "delete_dental_content")]
            public RequestData DeleteDentalContent { get; set; }
        }
    }
}
