/*
 * Models the /Archive/EditDentalTreatment call, which sends a treatment content container and its
 * details for a dental status. It reads back the resulting treatment, tooth states and
 * prosthetics. Request's constructor passes its last three arguments on to RequestData, which
 * alone handles a missing details object. The reply follows the same
 * response/edit_dental_treatment nesting, and its ResponseData has the same tooth and prosthetic
 * members as DeleteDentalTreatment's, plus the treatment itself.
 */
using System.Collections.Generic;
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command EditDentalTreatment
    /// </summary>
    public class EditDentalTreatment: BaseHandler<EditDentalTreatment.Request, EditDentalTreatment.Response>
    {
        public EditDentalTreatment()
            : base("/Archive/EditDentalTreatment")
        {
        }

        [SerializeAs(Name = "edit_dental_treatment")]
        public class RequestData
        {
            public RequestData(string statusId, StructuredContentContainer treatmentContainer, DentalTreatmentDetails treatmentDetails)
            {
                StatusId = statusId;
                Treatment = treatmentContainer; 
                // A null details argument is replaced with a fresh DentalTreatmentDetails, so the
                // treatment_details member is never null after construction. The treatment and
                // status id get no such default and are stored as given.
                if (treatmentDetails == null)
                {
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
            public Request(string sessionId, string contextId, string statusId, StructuredContentContainer treatmentContainer, DentalTreatmentDetails treatmentDetails)
            {
                SessionId = sessionId;
                ContextId = contextId;
                EditDentalTreatment = new RequestData(statusId, treatmentContainer, treatmentDetails);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "edit_dental_treatment")]
            public RequestData EditDentalTreatment { get; set; }
        }

        [DeserializeAs(Name = "edit_dental_treatment")]
        public class ResponseData
        {
            /// <summary>
            /// This is the reply's treatment container, read separately from the one sent in the
            /// request.
            /// </summary>
            [DeserializeAs(Name = "treatment")]
            public StructuredContentContainer Treatment { get; set; }

            [DeserializeAs(Name = "teeth2")]
            public List<SCDentalStatus2> Teeth2 { get; set; }

            /// <summary>
            /// teeth_to_verify is a single string rather than a list, unlike the tooth lists around
            /// it.
            /// </summary>
            [DeserializeAs(Name = "teeth_to_verify")]
            public string TeethToVerify { get; set; }

            [DeserializeAs(Name = "prosthetics2")]
            public List<SCDentalProsthetic2> Prosthetics2 { get; set; }

            [DeserializeAs(Name = "deleted_prosthetics")]
            public List<SCDentalProsthetic2> DeletedProsthetics { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "edit_dental_treatment")]
            public ResponseData EditDentalTreatment { get; set; }
        }

    }
}
