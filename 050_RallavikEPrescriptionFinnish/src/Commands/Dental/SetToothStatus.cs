/*
 * Sends one tooth's status into a dental status edit. The reply carries no data, so the result
 * type is EmptyResponse. Request nests the status id and an SCDentalStatus2 value under
 * set_tooth_status, beside the session and patient context ids. The status id is the same key that
 * SaveDentalStatus takes when the edit is filed.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class SetToothStatus : BaseHandler<SetToothStatus.Request, EmptyResponse>
    {
        public SetToothStatus()
            : base("/Archive/SetToothStatus")
        {
        }

        [SerializeAs(Name = "set_tooth_status")]
        public class RequestData
        {
            public RequestData(string statusId, SCDentalStatus2 tooth)
            {
                StatusId = statusId;
                Tooth2 = tooth;
            }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "tooth2")]
            public SCDentalStatus2 Tooth2 { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string patientContextId, string statusId, SCDentalStatus2 tooth)
            {
                SessionId = sessionId;
                ContextId = patientContextId;
                // There is one tooth per request, so changing several teeth takes one call each.
                SetToothStatus = new RequestData(statusId, tooth);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "set_tooth_status")]
            public RequestData SetToothStatus { get; set; }
        }
    }
}
