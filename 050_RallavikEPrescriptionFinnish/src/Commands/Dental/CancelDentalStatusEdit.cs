/*
 * Builds the /Archive/CancelDentalStatusEdit request: session and context ids, plus a status id
 * nested under cancel_dental_status_edit. The reply type is EmptyResponse, so no fields are read
 * back from it.
 */
using RestSharp;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class CancelDentalStatusEdit : BaseHandler<CancelDentalStatusEdit.Request, EmptyResponse>
    {
        public CancelDentalStatusEdit() : base("/Archive/CancelDentalStatusEdit") { }
	
		[SerializeAs(Name = "cancel_dental_status_edit")]
		public class RequestData
		{
	        public RequestData(string statusId)
	        {
	            StatusId = statusId;
	        }

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }
		}
        
		[SerializeAs(Name="request")]
	    public class Request
	    {
	        public Request(string sessionId, string contextId, string statusId)
	        {
	            SessionId = sessionId;
	            ContextId = contextId;
	            // The status id alone identifies what to cancel. The nested object is created
	            // here, so a constructed Request always carries it.
	            CancelDentalStatusEdit = new RequestData(statusId);
	        }
			
			[SerializeAs(Name="session_id")]
			public string SessionId { get; set; }
			
			[SerializeAs(Name="context_id")]
			public string ContextId { get; set; }
			
    	    [SerializeAs(Name = "cancel_dental_status_edit")]
    	    public RequestData CancelDentalStatusEdit { get; set; }
	    }
    }
}
