/*
 * Describes the archive call that reads a patient's notification status. The constructor hands
 * BaseHandler the "/ArchiveManagement/GetNotificationStatus" path. Request carries the session and
 * context identifiers. Response unwraps a get_notification_status element whose summary becomes a
 * PatientNotificationSummary.
 */
using RestSharp;
using RestSharp.Serializers;
using RestSharp.Deserializers;
using System.Xml.Serialization;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    public class GetNotificationStatus : BaseHandler<GetNotificationStatus.Request, GetNotificationStatus.Response>
    {


        public GetNotificationStatus()
            : base("/ArchiveManagement/GetNotificationStatus")
        {

        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// Both identifiers are stored exactly as given, and nothing here checks them for null
            /// or empty text.
            /// </summary>
            public Request(string sessionId, string contextId)
            {
                SessionId = sessionId;
                ContextId = contextId;
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }
            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }
        }
        [SerializeAs(Name = "get_notification_status")]
        [DeserializeAs(Name = "get_notification_status")]
        public class ResponseData
        {
            [DeserializeAs(Name = "summary")]
            public PatientNotificationSummary Summary { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            /// <summary>
            /// These element names match the ones on ResponseData, so the summary is read from the
            /// path response, get_notification_status, summary.
            /// </summary>
            [SerializeAs(Name = "get_notification_status")]
            [DeserializeAs(Name = "get_notification_status")]
            public ResponseData GetNotificationStatus { get; set; }
        }

    }
}
