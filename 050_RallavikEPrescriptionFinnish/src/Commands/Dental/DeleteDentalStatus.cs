/*
 * Builds the request for the /Archive/DeleteDentalStatus call. The outer Request carries the
 * session and patient context ids and nests a RequestData naming the entry to delete, and the
 * SerializeAs attributes give each member its wire name. No reply body is modelled, because the
 * handler is typed with EmptyResponse.
 */
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command DeleteDentalStatus
    /// </summary>
    public class DeleteDentalStatus : BaseHandler<DeleteDentalStatus.Request, EmptyResponse>
    {
        /// <summary>
        /// Passes the endpoint path to the base handler, so every instance targets the same path.
        /// </summary>
        public DeleteDentalStatus()
            : base("/Archive/DeleteDentalStatus")
        {
        }

        [SerializeAs(Name = "delete_dental_status")]
        public class RequestData
        {
            /// <summary>
            /// Only the entry oid comes from the caller. delete_permanently is fixed to "1" and the
            /// reason to a fixed text, although both setters stay public.
            /// </summary>
            public RequestData(string entryOid)
            {
                Oid = entryOid;
                DeletePermanently = "1";
                Reason = "Entry is empty";
            }

            [SerializeAs(Name = "oid")]
            public string Oid { get; set; }

            [SerializeAs(Name = "delete_permanently")]
            public string DeletePermanently { get; set; }

            [SerializeAs(Name = "reason")]
            public string Reason { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string entryOid)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                DeleteDentalStatus = new RequestData(entryOid);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "delete_dental_status")]
            public RequestData DeleteDentalStatus { get; set; }
        }
    }
}
