/*
 * Declares the session status query, passed to BaseHandler with its path. It sends a session id
 * and a login event id and reads back the status and code found in a get_session_status element.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    public class GetSessionStatus : BaseHandler<GetSessionStatus.Request, GetSessionStatus.Response>
    {
        public GetSessionStatus()
            : base("/Session/Status")
        {

        }

        /// <summary>
        /// There is no constructor, so the caller sets both ids through the public setters.
        /// </summary>
        [SerializeAs(Name = "request")]
        public class Request
        {
            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }
            [SerializeAs(Name = "login_event_id")]
            public string LoginEventId { get; set; }
        }

        [RestSharp.Deserializers.DeserializeAsAttribute(Name = "response")]
        public class Response
        {
            [RestSharp.Deserializers.DeserializeAsAttribute(Name = "get_session_status")]
            public SessionStatus SessionStatus { get; set; }
        }

        public class SessionStatus
        {
            [DeserializeAs(Name = "status")]
            public string Status { get; set; }

            /// <summary>
            /// The code element maps to StatusCode and is kept as a string.
            /// </summary>
            [DeserializeAs(Name = "code")]
            public string StatusCode { get; set; }
        }
    }
}
