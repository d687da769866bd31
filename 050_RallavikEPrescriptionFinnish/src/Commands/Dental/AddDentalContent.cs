/*
 * Builds the request body for the /Archive/AddDentalContent call and reads its reply. A caller
 * constructs Request with the session, patient context, status id, content, phase and title.
 * Request nests a RequestData under add_dental_content, and that RequestData holds a
 * StructuredContentContainer as its content. The reply is read in the same nesting: response, then
 * add_dental_content, then content, which yields a StructuredContentContainer.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class AddDentalContent : BaseHandler<AddDentalContent.Request, AddDentalContent.Response>
    {
        /// <summary>
        /// Hands the route string to BaseHandler, and the generic arguments fix which Request and
        /// Response shapes go with it.
        /// </summary>
        public AddDentalContent() : base("/Archive/AddDentalContent") { }
			
        [SerializeAs(Name = "add_dental_content")]
        public class RequestData
        {
            public RequestData(string statusId, StructuredContentContainer container, HealthcareProcessPhase phase, EntrySectionTitle title)
            {
                StatusId = statusId;
                // The enum is sent as its member name in lower case, so a member named AbcDef
                // would go out as abcdef. Title, by contrast, is kept as the enum value itself.
                Phase = phase.ToString().ToLower();
                Title = title;
                Content = container;
            }
            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "phase")]
            public string Phase { get; set; }

            [SerializeAs(Name = "title")]
            public EntrySectionTitle Title { get; set; }

            [SerializeAs(Name = "content")]
            public StructuredContentContainer Content { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId, StructuredContentContainer container, HealthcareProcessPhase phase, EntrySectionTitle title)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                // The nested payload is built here so callers pass only flat arguments. Once
                // Request is constructed, the inner RequestData always exists.
                AddDentalContent = new RequestData(statusId, container, phase, title);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "add_dental_content")]
            public RequestData AddDentalContent { get; set; }
        }

        [DeserializeAs(Name = "add_dental_content")]
        public class ResponseData
        {
            [DeserializeAs(Name = "content")]
            public StructuredContentContainer Content { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "add_dental_content")]
            public ResponseData AddDentalContent { get; set; }
        }
    }
}
