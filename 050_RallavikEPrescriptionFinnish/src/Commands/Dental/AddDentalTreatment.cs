/*
 * Builds the request and reads the reply for the /Archive/AddDentalTreatment call. Request takes
 * flat arguments and builds RequestData. RequestData wraps the SCTreatment2B in a
 * StructuredContentContainer typed treatment2 and makes sure treatment details are present. The
 * reply carries the stored treatment back, plus lists of teeth and prosthetics under teeth2 and
 * prosthetics2.
 */
using RestSharp;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using System.Collections.Generic;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class AddDentalTreatment : BaseHandler<AddDentalTreatment.Request, AddDentalTreatment.Response>
    {
        public AddDentalTreatment() : base("/Archive/AddDentalTreatment") { }

        [SerializeAs(Name = "add_dental_treatment")]
        public class RequestData
        {
            public RequestData(string statusId, SCTreatment2B treatment2, DentalTreatmentDetails treatmentDetails)
            {
                StatusId = statusId;
                // The container's constructor sets Type to treatment2. A null treatment2 is not
                // rejected: it still yields a container typed treatment2, with nothing in
                // Treatment2.
                Treatment = new StructuredContentContainer(treatment2);
                // if there is no treatment details, make a default object
                if(treatmentDetails == null)
                {
                    // With this fallback, TreatmentDetails is never null in an outgoing request,
                    // and it holds whatever defaults DentalTreatmentDetails sets.
                    TreatmentDetails = new DentalTreatmentDetails();
                }
                else
                {
                    TreatmentDetails = treatmentDetails;
                }
            }
            
            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "treatment")]
            public StructuredContentContainer Treatment { get; set; }

            [SerializeAs(Name = "treatment_details")]
            public DentalTreatmentDetails TreatmentDetails { get; set; }
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId, string statusId, SCTreatment2B treatment2, DentalTreatmentDetails treatmentDetails)
            {
                SessionId = sessionId;
                ContextId = contextId;
                // Request always holds a fresh RequestData built from these arguments, so the null
                // handling in RequestData applies to every request made this way.
                AddDentalTreatment = new RequestData(statusId, treatment2, treatmentDetails);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "add_dental_treatment")]
            public RequestData AddDentalTreatment { get; set; }
        }

        [DeserializeAs(Name = "add_dental_treatment")]
        public class ResponseData
        {
            [DeserializeAs(Name = "treatment")]
            public StructuredContentContainer Treatment { get; set; }

			/// <summary>
			/// The request sends no teeth or prosthetics, so these two lists come from the
			/// service's reply alone.
			/// </summary>
			[DeserializeAs(Name = "teeth2")]
			public List<SCDentalStatus2> Teeth2 { get; set; }

			[DeserializeAs(Name = "prosthetics2")]
			public List<SCDentalProsthetic2> Prosthetics2 { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "add_dental_treatment")]
            public ResponseData AddDentalTreatment { get; set; }
        }
    }
}
