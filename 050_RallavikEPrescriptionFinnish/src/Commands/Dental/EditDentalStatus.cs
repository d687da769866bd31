using System;
using System.Collections.Generic;
using log4net;
using RestSharp.Serializers;
using RestSharp.Deserializers;
using Rallavik.EPrescription.Finnish.Commands.Archive;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// bidirectional command EditDentalStatus
    /// </summary>
    public class EditDentalStatus : BaseHandler<EditDentalStatus.Request, EditDentalStatus.Response>
    {
        /// <summary>
        /// Starts or resumes an edit; the status id returned is what the other edit and delete
        /// commands take.
        /// </summary>
        public EditDentalStatus(): base("/Archive/EditDentalStatus") {}

        [SerializeAs(Name = "edit_dental_status")]
        public class RequestData
        {
            /* 
             * There are two operations possible with the function call. The first is to edit an existing dental registry entry.
             * For this functionality, it is required to provide the "entry_oid" field. The new version of the entry will have this 
             * oid as its previous revision. The second available operation is to continue a previous, unfinished edit operation with 
             * EditDentalStatus call. In this case, the unfinished edit operation is identified by the status_id field. With the 
             * "continue" request, initialization_source and entry_oid fields are not required. 
             */
            public RequestData(DentalStatusEditMode mode, string statusId, string entryOid)
            {
                // Enum names are lowercased to form the wire values, so renaming an enum member
                // changes what is sent.
                Mode = mode.ToString().ToLower();
                // Initialization always draws only on the own registry, even in continue mode
                // where the field is not required.
                InitializationSource = EntryQueryType.Only_own_registry.ToString().ToLower();
                
                // Only one mode fills its fields; the other mode's id is ignored, so passing both
                // ids has no effect.
                if (mode == DentalStatusEditMode.Edit_existing) 
                {
                    EntryOid = entryOid;
                    EditReason = ContentEditMode.Modified.ToString().ToLower();
                    // "0" keeps earlier versions of the entry visible.
                    HidePreviousVersions = "0";
                }

                if (mode == DentalStatusEditMode.Continue_unfinished)
                {
                    StatusId = statusId;
                }
            }

            [SerializeAs(Name = "mode")]
            public string Mode { get; set; }

            [SerializeAs(Name = "initialization_source")]
            public string InitializationSource { get; set; }

            [SerializeAs(Name = "entry_oid")]
            public string EntryOid { get; set; }  // dental status id OID

            [SerializeAs(Name = "status_id")]
            public string StatusId { get; set; }

            [SerializeAs(Name = "edit_reason")]
            public string EditReason { get; set; }

            [SerializeAs(Name = "hide_previous_versions")]
            public string HidePreviousVersions { get; set; }  
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// The ids default to empty strings, so an unused id is sent as empty rather than being
            /// left out.
            /// </summary>
            public Request(string sessionId, string contextId, DentalStatusEditMode mode, string statusId = "", string entryOid = "")
            {
                SessionId = sessionId;
                ContextId = contextId;
                EditDentalStatus = new RequestData(mode,statusId, entryOid);
            }

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            [SerializeAs(Name = "edit_dental_status")]
            public RequestData EditDentalStatus { get; set; }          
        }

        [DeserializeAs(Name = "edit_dental_status")]
        public class ResponseData
        {
            /// <summary>
            /// Keep this value for later EditDentalContent, EditDentalTreatment,
            /// EditDentalProsthetic and DeleteDentalTreatment calls in the same edit.
            /// </summary>
            [DeserializeAs(Name = "status_id")]
            public string StatusId { get; set; }				// get and use it for other commands

            [DeserializeAs(Name = "teeth2")]
            public List<SCDentalStatus2> Teeth2 { get; set; }

            [DeserializeAs(Name = "prosthetics2")]
            public List<SCDentalProsthetic2> Prosthetics2 { get; set; }

            [DeserializeAs(Name = "treatments")]
            public List<StructuredContentContainer> Treatments { get; set; }

            [DeserializeAs(Name = "content_sections")]
            public List<EntryContentSection> ContentSections { get; set; }

            /// <summary>
            /// Sent as a string, not parsed to a boolean here.
            /// </summary>
            [DeserializeAs(Name = "underage_data_release_to_guardian")]
            public string UnderageDataReleaseToGuardian { get; set; }
        }

        [DeserializeAs(Name = "response")]
        public class Response
        {
            [DeserializeAs(Name = "edit_dental_status")]
            public ResponseData EditDentalStatus { get; set; }
        }
    }
}
