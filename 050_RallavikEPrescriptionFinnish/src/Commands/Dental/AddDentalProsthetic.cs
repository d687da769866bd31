/*
 * Describes the request and reply for the /Archive/AddDentalProsthetic call. A status id and one
 * SCDentalProsthetic2 go out under add_dental_prosthetic, and the same element comes back inside
 * response. No constructors are declared, so callers fill the properties themselves, and any left
 * unset stay null.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;



namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class AddDentalProsthetic : BaseHandler<AddDentalProsthetic.Request, AddDentalProsthetic.Response>
    {
        public AddDentalProsthetic() : base("/Archive/AddDentalProsthetic") { }

        [SerializeAs(Name = "add_dental_prosthetic")]
        public class RequestData
        {
            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "prosthetic2")]
            public SCDentalProsthetic2 Prosthetic2 { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            /// <summary>
            /// The caller must assign this, because Request does not create it. The other dental
            /// commands here build their inner data in their constructors.
            /// </summary>
            [SerializeAs(Name = "add_dental_prosthetic")]
            public RequestData AddDentalProsthetic { get; set; }
        }

        [DeserializeAs(Name = "add_dental_prosthetic")]
        public class ResponseData
        {
            [DeserializeAs(Name = "prosthetic2")]
            public SCDentalProsthetic2 Prosthetic2 { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "add_dental_prosthetic")]
            public ResponseData AddDentalProsthetic { get; set; }
        }
    }
}
