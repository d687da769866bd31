/*
 * Builds and reads the messages that change a patient's notification status for the prescription,
 * archive and shared registry targets at the /ArchiveManagement/ChangeNotificationStatus path,
 * which the constructor hands to BaseHandler. The caller builds a Request from a session id, a
 * context id and three PatientNotificationChange values. The Request constructor wraps those three
 * values in RequestChangeNotificationStatus, which turns each one into lower-case text. The reply
 * is read into Response, whose change_notification_status element holds a ResponseData with the
 * summary. The RestSharp attributes fix the element names on the wire, so renaming a property does
 * not change the message.
 */
namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    using RestSharp.Deserializers;
    using RestSharp.Serializers;

    /// <summary>
    /// Handles ChangeNotificationStatus request from Archive.
    /// </summary>
    public class ChangeNotificationStatus : BaseHandler<ChangeNotificationStatus.Request, ChangeNotificationStatus.Response>
    {
        /// <summary>
        /// Only the path string is passed to the base class; the generic arguments tie this handler
        /// to its own Request and Response types.
        /// </summary>
        public ChangeNotificationStatus()
            : base("/ArchiveManagement/ChangeNotificationStatus")
        {
        }

        #region Response Classes

        [DeserializeAs(Name = "response")]
        public class Response
        {
            #region change_notification_status

            [DeserializeAs(Name = "change_notification_status")]
            public ChangeNotificationStatus.ResponseData ChangeNotificationStatus { get; set; }

            #endregion change_notification_status
        }

        #endregion Response Classes

        #region Request Classes

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// sharedRegistry is optional and defaults to No_change, so a call that gives only two
            /// values still sends all three fields, the last as no_change.
            /// </summary>
            public Request(string sessionId, string contextId, PatientNotificationChange prescription, PatientNotificationChange archive, PatientNotificationChange sharedRegistry = PatientNotificationChange.No_change)
            {
                this.SessionId = sessionId;
                this.ContextId = contextId;
                this.ChangeNotificationStatus = new ChangeNotificationStatus.RequestChangeNotificationStatus(prescription, archive, sharedRegistry);
            }

            #region session_id

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            #endregion session_id

            #region context_id

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            #endregion context_id

            #region change_notification_status

            [SerializeAs(Name = "change_notification_status")]
            public ChangeNotificationStatus.RequestChangeNotificationStatus ChangeNotificationStatus { get; set; }

            #endregion change_notification_status
        }

        #endregion Request Classes

        [SerializeAs(Name = "change_notification_status")]
        public class RequestChangeNotificationStatus
        {
            public RequestChangeNotificationStatus(PatientNotificationChange prescription, PatientNotificationChange archive, PatientNotificationChange sharedRegistry)
            {
                // Each enum name is lower-cased as it stands, with underscores kept: No_change is
                // sent as no_change. Renaming an enum member therefore changes the text that is
                // sent.
                this.Prescription = prescription.ToString().ToLower();
                this.Archive = archive.ToString().ToLower();
                this.SharedRegistry = sharedRegistry.ToString().ToLower();
            }

            #region prescription

            [SerializeAs(Name = "prescription")]
            public string Prescription { get; set; }

            #endregion prescription

            #region archive

            [SerializeAs(Name = "archive")]
            public string Archive { get; set; }

            #endregion archive

            #region shared_registry

            [SerializeAs(Name = "shared_registry")]
            public string SharedRegistry { get; set; }

            #endregion shared_registry
        }

        [DeserializeAs(Name = "change_notification_status")]
        public class ResponseData
        {
            #region summary
            [DeserializeAs(Name = "summary")]
            public PatientNotificationSummary Summary { get; set; }
            #endregion
        }
    }
}
