/*
 * Describes the code-system call on the "/CodeSystem/GetData" path, which fetches a code set. A
 * Request names the calling system, fixes the interface version and builds a get_codeset element
 * whose CodeSetId comes from the coded system type and version id. The reply's get_codeset element
 * returns an id, an is_update integer and a list of CodedItem values.
 */
using System.Collections.Generic;
using FinnishCommon;
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.CodeSystem
{
	public class GetData : BaseHandler<GetData.Request, GetData.Response>
	{
		public GetData() : base ("/CodeSystem/GetData")
		{
		}

        [SerializeAs(Name="get_codeset")]
        public class RequestGetCodeSet
        {
            public RequestGetCodeSet(CodedSystemType codedSystemType, string versionId)
            {
                Id = new CodeSetId(codedSystemType, versionId);
            }

            [SerializeAs(Name="id")]
            public CodeSetId Id { get; set; }
		}

		[SerializeAs(Name="request")]
		public class Request
		{
			/// <summary>
			/// versionId is optional and is handed to CodeSetId as given.
			/// </summary>
			public Request(string systemId, CodedSystemType codedSystemType, string versionId = "")
			{
                // Every request built here is set to interface version 3.1; the constructor offers
                // no way to choose another.
                InterfaceVersion = "3.1";
			    SystemId = systemId;
			    GetCodeSet = new RequestGetCodeSet(codedSystemType, versionId);
			}

            [SerializeAs(Name="interface_version")]
            public string InterfaceVersion { get; set; }

            [SerializeAs(Name="system_id")]
			public string SystemId { get; set; }
            [SerializeAs(Name="get_codeset")]
			public RequestGetCodeSet GetCodeSet { get; set; }
		}

		[DeserializeAs(Name="get_codeset")]
		public class ResponseGetCodeSet
		{
            [DeserializeAs(Name = "id")]
            public CodeSetId Id { get; set; }

            /// <summary>
            /// Read as an int rather than a bool, so the raw number is kept.
            /// </summary>
            [DeserializeAs(Name = "is_update")]
            public int IsUpdate { get; set; }

            [DeserializeAs(Name = "items")]
            public List<CodedItem> Items { get; set; }
        }

		[DeserializeAs(Name="response")]
		public class Response
		{
			[DeserializeAs(Name="get_codeset")]
		    public ResponseGetCodeSet GetCodeSet { get; set; }
		}
	}
}
