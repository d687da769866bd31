/*
 * Carries a patient's identity, contact and residence data, with each property mapped to a
 * snake_case wire name for RestSharp serialization and deserialization.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    /// <summary>
    /// Unlike most of the archive types here, this class has no class-level SerializeAs or
    /// DeserializeAs name.
    /// </summary>
    public class Patient
    {
        [SerializeAs(Name = "first_name")]
        [DeserializeAs(Name = "first_name")]
        public string FirstName { get; set; }

        [SerializeAs(Name = "friendly_name")]
        [DeserializeAs(Name = "friendly_name")]
        public string FriendlyName { get; set; }

        [SerializeAs(Name = "last_name")]
        [DeserializeAs(Name = "last_name")]
        public string LastName { get; set; }

        /// <summary>
        /// Id and IdType travel as separate strings, and nothing here ties a given Id format to its
        /// IdType.
        /// </summary>
        [SerializeAs(Name = "id")]
        [DeserializeAs(Name = "id")]
        public string Id { get; set; }

        [SerializeAs(Name = "id_type")]
        [DeserializeAs(Name = "id_type")]
        public string IdType { get; set; }

        /// <summary>
        /// IdCreationYear, DateOfBirth and IsDead are strings too. Dates and flags therefore go out
        /// in whatever text form the caller supplies, with no parsing or checks.
        /// </summary>
        [SerializeAs(Name = "id_creation_year")]
        [DeserializeAs(Name = "id_creation_year")]
        public string IdCreationYear { get; set; }

        [SerializeAs(Name = "date_of_birth")]
        [DeserializeAs(Name = "date_of_birth")]
        public string DateOfBirth { get; set; }

        [SerializeAs(Name = "gender")]
        [DeserializeAs(Name = "gender")]
        public string Gender { get; set; }

        [SerializeAs(Name = "pms_id")]
        [DeserializeAs(Name = "pms_id")]
        public string PmsId { get; set; }

        [SerializeAs(Name = "is_dead")]
        [DeserializeAs(Name = "is_dead")]
        public string IsDead { get; set; }

        [SerializeAs(Name = "preferred_language")]
        [DeserializeAs(Name = "preferred_language")]
        public string PreferredLanguage { get; set; }

		[SerializeAs(Name = "mobile_phone_number")]
		[DeserializeAs(Name = "mobile_phone_number")]
		public string MobilePhoneNumber { get; set; }

		[SerializeAs(Name = "municipality_code")]
		[DeserializeAs(Name = "municipality_code")]
		public string MunicipalityCode { get; set; }

		[SerializeAs(Name = "municipality_name")]
		[DeserializeAs(Name = "municipality_name")]
		public string MunicipalityName { get; set; }

		/// <summary>
		/// Address is the only nested member, and its type comes from the OpenPatient namespace
		/// rather than Archive.
		/// </summary>
		[SerializeAs(Name = "address")]
		[DeserializeAs(Name = "address")]
		public OpenPatient.Address Address { get; set; }
	}
}
