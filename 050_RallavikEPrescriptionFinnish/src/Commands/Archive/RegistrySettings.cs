/*
 * Describes a registry by its owner's oid and name, a type string, and an extension's id and name,
 * each a plain string mapped to a snake_case wire name.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	/// <summary>
	/// Has no class-level element name and no constructor, so every member starts null.
	/// </summary>
	public class RegistrySettings
	{
        [SerializeAs(Name = "owner_oid")]
        [DeserializeAs(Name = "owner_oid")]
        public string OwnerOid { get; set; }
        [SerializeAs(Name = "owner_name")]
        [DeserializeAs(Name = "owner_name")]
        public string OwnerName { get; set; }
        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }
        [SerializeAs(Name = "extension_id")]
        [DeserializeAs(Name = "extension_id")]
        public string ExtensionId { get; set; }
        [SerializeAs(Name = "extension_name")]
        [DeserializeAs(Name = "extension_name")]
        public string ExtensionName { get; set; }
	}
}
