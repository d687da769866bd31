using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	/// <summary>
	/// Read from an author element. id, id_number, oid and reg_number are separate fields, and none
	/// is derived from another.
	/// </summary>
	[DeserializeAs(Name = "author")]
	public class ContentAuthor
	{
		[DeserializeAs(Name = "first_name")]
		public string FirstName { get; set; }

		[DeserializeAs(Name = "last_name")]
		public string LastName { get; set; }

		[DeserializeAs(Name = "reg_number")]
		public string RegistrationNumber { get; set; }

		[DeserializeAs(Name = "id_number")]
		public string IdNumber { get; set; }

		[DeserializeAs(Name = "id")]
		public string Id { get; set; }

		[DeserializeAs(Name = "oid")]
		public string Oid { get; set; }
	}
}
