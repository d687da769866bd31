/*
 * FHIR resource names. The EnumMember values fix the serialized text, and the Description values
 * give the same names for display.
 */
namespace Rallavik.Online.OnlineBooking.Enums.FHIR
{
    using System.ComponentModel;
    using System.Runtime.Serialization;

    /// <summary>
    /// A enumerator after names in the official Fhir standard docs
    /// </summary>
    public enum FHIRResourceType
    {
        /// <summary>
        /// The serialized text matches the member name exactly, so renaming a member does not
        /// change the value on the wire.
        /// </summary>
        [Description("Appointment")]
		[EnumMember(Value = "Appointment")]
		Appointment,

        [Description("Location")]
        [EnumMember(Value = "Location")]
		Location,

        [Description("Organization")]
        [EnumMember(Value = "Organization")]
		Organization,

        [Description("Practitioner")]
        [EnumMember(Value = "Practitioner")]
		Practitioner,

        [Description("Patient")]
        [EnumMember(Value = "Patient")]
		Patient,

		[EnumMember(Value = "Bundle")]
		Bundle
    }
}
