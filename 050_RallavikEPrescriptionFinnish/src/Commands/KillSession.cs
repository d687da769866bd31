/*
 * Declares the call that ends a session, passed to BaseHandler with its path. The request holds
 * interface_version, system_id and a kill_session block naming the registration number, and the
 * response is empty.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    public class KillSession : BaseHandler<KillSession.Request, KillSession.Response>
    {
        public KillSession()
            : base("/Session/Kill")
        {
        }

        /// <summary>
        /// Every value comes from the caller; nothing is set by default.
        /// </summary>
        [SerializeAs(Name = "request")]
        public class Request
        {
            [SerializeAs(Name = "interface_version")]
            public string InterfaceVersion { get; set; }
            [SerializeAs(Name = "system_id")]
            public string SystemId { get; set; }
            [SerializeAs(Name = "kill_session")]
            public KillSessionData Session { get; set; }
        }

        public class KillSessionData
        {
            [SerializeAs(Name = "registration_number")]
            public string RegistrationNumber { get; set; }
        }

        public class Response
        {
        }
    }
}
