/*
 * Maps one author element in both directions. Each property has matching SerializeAs and
 * DeserializeAs names, so an author read from a response can be sent back under the same element
 * names.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	[SerializeAs(Name = "author")]
	[DeserializeAs(Name = "author")]
	public class ContentAuthor
	{
		[SerializeAs(Name = "first_name")]
		[DeserializeAs(Name = "first_name")]
		public string FirstName { get; set; }

		[SerializeAs(Name = "last_name")]

		[DeserializeAs(Name = "last_name")]
		public string LastName { get; set; }

		[SerializeAs(Name = "reg_number")]

		[DeserializeAs(Name = "reg_number")]
		public string RegistrationNumber { get; set; }

		[SerializeAs(Name = "id_number")]

		[DeserializeAs(Name = "id_number")]
		public string IdNumber { get; set; }

		/// <summary>
		/// id and oid are separate elements held in separate properties.
		/// </summary>
		[SerializeAs(Name = "id")]

		[DeserializeAs(Name = "id")]
		public string Id { get; set; }

		[SerializeAs(Name = "oid")]

		[DeserializeAs(Name = "oid")]
		public string Oid { get; set; }
	}
}
