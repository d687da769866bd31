/*
 * Holds a code set reference, written and read under the wire names type and version_id.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	[SerializeAs(Name = "id")]
	[DeserializeAs(Name = "id")]
	public class CodeSetId
	{
		public CodeSetId()
		{

		}

		public CodeSetId(CodedSystemType codedSystemType, string versionId)
		{
			// Stores the value's ToString() text in lowercase, so a value named AbcDef is sent as
			// abcdef.
			Type = codedSystemType.ToString().ToLower();
			this.VersionId = versionId;
		}

		[SerializeAs(Name = "type")]
		[DeserializeAs(Name = "type")]
		public string Type { get; set; }

		[SerializeAs(Name = "version_id")]
		[DeserializeAs(Name = "version_id")]
		public string VersionId { get; set; }
	}
}
