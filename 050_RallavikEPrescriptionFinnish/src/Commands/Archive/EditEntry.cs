/*
 * Builds the edit-entry request for the /Archive/EditEntry path and reads its reply. The caller's
 * Entry is wrapped in RequestData under edit_entry, next to the session and context ids. The
 * reply's edit_entry element is read into UpdateEntry, which holds an Entry of the same type. The
 * message shape matches CreateEntry apart from the element name and the path.
 */
namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    using RestSharp.Deserializers;
    using RestSharp.Serializers;

    /// <summary>
    /// Handles EditEntry request from Archive.
    /// </summary>
    public class EditEntry : BaseHandler<EditEntry.Request, EditEntry.Response>
    {
        public EditEntry()
            : base("/Archive/EditEntry")
        {
        }

        #region Response Classes

        [DeserializeAs(Name = "response")]
        public class Response
        {
            #region response_data
            /// <summary>
            /// The reply element is edit_entry even though the class and property are called
            /// UpdateEntry; the DeserializeAs name, not the property name, decides what is read.
            /// </summary>
            [DeserializeAs(Name = "edit_entry")]
            public EditEntry.UpdateEntry UpdateEntry { get; set; }
            #endregion response_data
        }

        #endregion Response Classes

        #region Request Classes

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId, Entry entry)
            {
                this.SessionId = sessionId;
                this.ContextId = contextId;
                this.EditEntry = new EditEntry.RequestData(entry);
            }

            #region session_id

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            #endregion session_id

            #region context_id

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            #endregion context_id

            #region EditEntry

            [SerializeAs(Name = "edit_entry")]
            public EditEntry.RequestData EditEntry { get; set; }

            #endregion EditEntry
        }

        #endregion Request Classes

        #region EditEntry
        /// <summary>
        /// RequestData and UpdateEntry both use the edit_entry name, one only written and the other
        /// only read.
        /// </summary>
        [SerializeAs(Name = "edit_entry")]
        public class RequestData
        {
            public RequestData(Entry entry)
            {
                this.Entry = entry;
            }

            #region entry
            [SerializeAs(Name = "entry")]
            public Entry Entry { get; set; }
            #endregion
        }

        [DeserializeAs(Name = "edit_entry")]
        public class UpdateEntry
        {
            #region entry
            [DeserializeAs(Name = "entry")]
            public Entry Entry { get; set; }
            #endregion entry
        }
        #endregion EditEntry
    }
}
