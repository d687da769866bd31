/*
 * Models the /Archive/EditDentalProsthetic call, which sends one SCDentalProsthetic2 under a
 * status id and reads back one prosthetic in the reply. None of its classes has a constructor, so
 * callers fill Request, its nested RequestData and their ids through property setters.
 */
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command EditDentalProsthetic
    /// </summary>
    public class EditDentalProsthetic : BaseHandler<EditDentalProsthetic.Request, EditDentalProsthetic.Response>
    {
        public EditDentalProsthetic()
            : base("/Archive/EditDentalProsthetic")
        {
        }

        [SerializeAs(Name = "edit_dental_prosthetic")]
        public class RequestData
        {
            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "prosthetic2")]
            public SCDentalProsthetic2 Prosthetic2 { get; set; }
        }

        /// <summary>
        /// Nothing here supplies defaults, so any member left unassigned stays null. The caller has
        /// to set session_id, context_id and the nested edit_dental_prosthetic data for them to be
        /// sent with values.
        /// </summary>
        [SerializeAs(Name = "request")]
        public class Request
        {
            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "edit_dental_prosthetic")]
            public RequestData EditDentalProsthetic { get; set; }
        }

        [DeserializeAs(Name = "edit_dental_prosthetic")]
        public class ResponseData
        {
            [DeserializeAs(Name = "prosthetic2")]
            public SCDentalProsthetic2 Prosthetic2 { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "edit_dental_prosthetic")]
            public ResponseData EditDentalProsthetic { get; set; }
        }
    }
}
