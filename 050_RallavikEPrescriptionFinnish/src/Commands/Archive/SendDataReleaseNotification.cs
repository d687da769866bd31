/*
 * Describes the archive call that sends a data release notification, posted to
 * "/ArchiveManagement/SendDataReleaseNotification" through BaseHandler with EmptyResponse as the
 * reply type. Request puts the session and context identifiers beside the notification. The
 * notification itself sits two levels down, under send_data_release_notification and then
 * notification2.
 */
using RestSharp;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    public class SendDataReleaseNotification : BaseHandler<SendDataReleaseNotification.Request, EmptyResponse>
    {
        public SendDataReleaseNotification()
            : base("/ArchiveManagement/SendDataReleaseNotification")
        {

        }

        [SerializeAs(Name = "send_data_release_notification")]
        public class RequestSendDataReleaseNotification
        {
            public RequestSendDataReleaseNotification(DataReleaseNotification2 notification2)
            {
                Notification2 = notification2;
            }
            [SerializeAs(Name = "notification2")]
            public DataReleaseNotification2 Notification2 { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId, DataReleaseNotification2 notification2)
            {
                SessionId = sessionId;
                ContextId = contextId;
                // Callers pass the bare notification, and the wrapper is built here so the extra
                // nesting level is set up in one place.
                SendNotification = new RequestSendDataReleaseNotification(notification2);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }
            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }
            [SerializeAs(Name = "send_data_release_notification")]
            public RequestSendDataReleaseNotification SendNotification { get; set; }
        }
    }
}
