/*
 * Builds the XML request that files a dental status edit and reads back the identifier of the
 * resulting archive entry. The constructor hands the endpoint path to BaseHandler. Request places
 * the session and patient context ids beside a save_dental_status element that holds only the
 * status id. Response unwraps response/save_dental_status/entry_oid. The status id is the same key
 * that SetToothStatus takes, so it names the edit whose tooth changes are being filed.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// Ends an edit started by EditDentalStatus and files it as an archive entry.
    /// </summary>
    public class SaveDentalStatus : BaseHandler<SaveDentalStatus.Request, SaveDentalStatus.Response>
    {
        public SaveDentalStatus()
            : base("/Archive/SaveDentalStatus")
        {
        }

        [SerializeAs(Name = "save_dental_status")]
        public class RequestData
        {
            public RequestData(string statusId)
            {
                StatusId = statusId;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                // The status id is wrapped here so callers pass three flat strings and the nested
                // element is always present.
                SaveDentalStatus = new RequestData(statusId);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "save_dental_status")]
            public RequestData SaveDentalStatus { get; set; }
        }

        [DeserializeAs(Name = "save_dental_status")]
        public class ResponseData
        {
            [DeserializeAs(Name = "entry_oid")]
            public string EntryOid { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "save_dental_status")]
            public ResponseData SaveDentalStatus { get; set; }
        }
    }
}
