/*
 * Builds the read request for /Archive/GetDentalStatus and maps the reply. The Request constructor
 * takes only the session and context ids and always creates a RequestData with fixed defaults, so
 * a plain fetch needs no further setup. The reply nests ResponseData under
 * response/get_dental_status. It holds the current tooth states, the prosthetics and a string for
 * underage data release to a guardian.
 */
using System;
using System.Collections.Generic;
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command GetDentalStatus
    /// </summary>
    public class GetDentalStatus : BaseHandler<GetDentalStatus.Request, GetDentalStatus.Response>
    {
        public GetDentalStatus() : base("/Archive/GetDentalStatus") {}

        [SerializeAs(Name = "get_dental_status")]
        public class RequestData
        {
            public RequestData()
            {
                // The wire value is the enum name in lower case, so All_registries is sent as
                // "all_registries". Renaming the enum member would change the text sent.
                Source = EntryQueryType.All_registries.ToString().ToLower();
                ReasonCode = "2";   // Treating patient.
            }

            [SerializeAs(Name = "source")]
            public string Source { get; set; }

            [SerializeAs(Name = "reason_code")]
            public string ReasonCode { get; set; }

            /// <summary>
            /// The constructor does not set this, so it stays null unless the caller assigns it
            /// after construction.
            /// </summary>
            [SerializeAs(Name = "reason_description")]
            public string ReasonDescription { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId)
            {
                SessionId = sessionId;
                ContextId = contextId;
                GetDentalStatus = new RequestData();
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "get_dental_status")]
            public RequestData GetDentalStatus { get; set; }
        }

        [DeserializeAs(Name = "get_dental_status")]
        public class ResponseData
        {
            [DeserializeAs(Name = "teeth2")]
            public List<SCDentalStatus2> Teeth2 { get; set; }

            [DeserializeAs(Name = "prosthetics2")]
            public List<SCDentalProsthetic2> Prosthetics2 { get; set; }

            [DeserializeAs(Name = "underage_data_release_to_guardian")]
            public string UnderageDataReleaseToGuardian { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "get_dental_status")]
            public ResponseData GetDentalStatus { get; set; }
        }
    }
}
