/*
 * Sends edited structured content for a dental status to /Archive/EditDentalContent and reads back
 * the updated teeth and content. Request's constructor nests the status id and the content
 * container in RequestData, next to the session and context ids. The reply arrives as Response
 * wrapping ResponseData. Unlike the other dental replies shown, this one uses the teeth element
 * with SCDentalStatus rather than teeth2 with SCDentalStatus2.
 */
using System.Collections.Generic;
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command EditDentalContent
    /// </summary>
    public class EditDentalContent : BaseHandler<EditDentalContent.Request, EditDentalContent.Response>
    {
        public EditDentalContent()
            : base("/Archive/EditDentalContent")
        {
        }

        [SerializeAs(Name = "edit_dental_content")]
        public class RequestData
        {
            /// <summary>
            /// The parameter is named for a diagnosis but is sent under the generic content
            /// element. The constructor does no checking, so a null container is stored as it is.
            /// </summary>
            public RequestData(string statusId, StructuredContentContainer diagnosisContainer)
            {
                StatusId = statusId;
                Content = diagnosisContainer;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "content")]
            public StructuredContentContainer Content { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId, StructuredContentContainer diagnosisContainer)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                EditDentalContent = new RequestData(statusId, diagnosisContainer);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "edit_dental_content")]
            public RequestData EditDentalContent { get; set; }
        }

        [DeserializeAs(Name = "edit_dental_content")]
        public class ResponseData
        {
            [DeserializeAs(Name = "teeth")]
            public List<SCDentalStatus> Teeth { get; set; }

            /// <summary>
            /// The reply carries its own content container alongside the teeth, separate from the
            /// one sent in the request.
            /// </summary>
            [DeserializeAs(Name = "content")]
            public StructuredContentContainer Content { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "edit_dental_content")]
            public ResponseData EditDentalContent { get; set; }
        }
    }
}
