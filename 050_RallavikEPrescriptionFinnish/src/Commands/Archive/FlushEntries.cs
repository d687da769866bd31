/*
 * Describes the archive flush call: a handler bound to "/Archive/FlushEntries" whose request
 * carries only session and context ids and whose reply is an EmptyResponse.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{


    public class FlushEntries : BaseHandler<FlushEntries.Request, EmptyResponse>
    {
        public FlushEntries() : base ("/Archive/FlushEntries")
        {
        }

        /// <summary>
        /// RestSharp writes this class under the "request" element name.
        /// </summary>
        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId)
            {
                SessionId = sessionId;
                ContextId = contextId;
            }

            [SerializeAs(Name="session_id")]
            public string SessionId { get;set; }
            [SerializeAs(Name="context_id")]
            public string ContextId { get; set; }
        }
    }
}
