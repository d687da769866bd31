/*
 * Declares the logout call, passed to BaseHandler with its path, which sends the system and
 * session ids and expects an empty response.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    public class Logout : BaseHandler<Logout.Request, Logout.Response>
    {
        public Logout()
            : base("/User/Logout")
        {
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string systemId, string sessionId)
            {
                SystemId = systemId;
                SessionId = sessionId;
            }

            /// <summary>
            /// Private setters fix both ids once the constructor has run.
            /// </summary>
            [SerializeAs(Name = "system_id")]
            public string SystemId { get; private set; }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; private set; }
        }

        public class Response
        {
        }
    }
}
