/*
 * Describes the archive get-entries call on the "/Archive/GetEntries" path. The request puts the
 * caller's EntryQuery inside a get_entries element next to the session and context ids. The reply
 * is read from a response element whose get_entries child holds the entries list plus
 * protected_content_removed, HTML and PDF data, all three kept as strings.
 */
using System.Collections.Generic;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	public class GetEntries : BaseHandler<GetEntries.Request, GetEntries.Response>
	{
        public GetEntries(): base("/Archive/GetEntries")
        {

        }
        [SerializeAs(Name = "get_entries")]
        public class RequestData
        {
            public RequestData(EntryQuery entryQuery)
            {
                Query = entryQuery;
            }

            [SerializeAs(Name="query")]
            public EntryQuery Query { get; set; }
        }

		[SerializeAs(Name="request")]
		public class Request
		{
			/// <summary>
			/// The constructor wraps the query in a new RequestData, so callers pass only the query
			/// and never build the get_entries wrapper themselves.
			/// </summary>
			public Request(string sessionId, string contextId, EntryQuery entryQuery)
			{
                SessionId = sessionId;
                ContextId = contextId;
                this.GetEntries = new RequestData(entryQuery);
			}

			[SerializeAs(Name="session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name="context_id")]
			public string ContextId { get; set; }

		    [SerializeAs(Name = "get_entries")]
		    public RequestData GetEntries { get; set; }
		}

        [DeserializeAs(Name = "get_entries")]
        public class ResponseData
        {
            /// <summary>
            /// Kept as a string, so whatever value the reply holds arrives unparsed.
            /// </summary>
            [DeserializeAs(Name="protected_content_removed")]
            public string ProtectedContentRemoved { get; set; }

            [DeserializeAs(Name="entries")]
            public List<Entry> Entries { get; set; }

            [DeserializeAs( Name="html_data")]
            public string HtmlData { get; set; }

            [DeserializeAs(Name="pdf_data")]
            public string PdfData { get; set; }
        }


	    [DeserializeAs(Name="response")]
		public class Response
		{
			[DeserializeAs(Name="get_entries")]
			public ResponseData GetEntries { get; set; }
		}
	}
}
