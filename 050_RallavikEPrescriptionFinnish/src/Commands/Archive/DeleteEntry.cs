/*
 * Builds the request for the /Archive/DeleteEntry path, which identifies an archive entry by its
 * oid alongside the session and context ids. The reply type is EmptyResponse, so no data is read
 * back. RequestData fixes the deletion flags itself, so callers choose only which entry is
 * deleted.
 */
namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    using RestSharp.Serializers;

    /// <summary>
    /// Handles DeleteEntry request from Archive.
    /// </summary>
    public class DeleteEntry : BaseHandler<DeleteEntry.Request, EmptyResponse>
    {
        public DeleteEntry()
            : base("/Archive/DeleteEntry")
        {
        }

        #region Request Classes

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string sessionId, string contextId, string entryOid)
            {
                this.SessionId = sessionId;
                this.ContextId = contextId;
                this.DeleteEntry = new DeleteEntry.RequestData(entryOid);
            }

            #region session_id

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            #endregion session_id

            #region context_id

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            #endregion context_id

            #region DeleteEntry

            /// <summary>
            /// Serialized as delete_entry under the request, holding the oid, the deletion flag and
            /// the reason.
            /// </summary>
            [SerializeAs(Name = "delete_entry")]
            public DeleteEntry.RequestData DeleteEntry { get; set; }

            #endregion DeleteEntry
        }

        #endregion Request Classes

        #region DeleteEntry
        [SerializeAs(Name = "delete_entry")]
        public class RequestData
        {
            /// <summary>
            /// Every request built through this constructor asks for permanent deletion, with
            /// delete_permanently set to the text 1 and a fixed reason string. Neither value can be
            /// chosen through the constructors, only by setting the properties afterwards.
            /// </summary>
            public RequestData(string entryOid)
            {
                this.Oid = entryOid;
                this.DeletePermanently = "1";
                this.Reason = "Deleted in Opus";
            }

            #region oid
            [SerializeAs(Name = "oid")]
            public string Oid { get; set; }
            #endregion

            #region delete_permanently
            [SerializeAs(Name = "delete_permanently")]
            public string DeletePermanently { get; set; }
            #endregion

            #region reason
            [SerializeAs(Name = "reason")]
            public string Reason { get; set; }
            #endregion
        }
        #endregion DeleteEntry
    }
}
