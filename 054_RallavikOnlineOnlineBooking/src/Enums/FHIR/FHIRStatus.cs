namespace Rallavik.Online.OnlineBooking.Enums.FHIR
{
    using System.Runtime.Serialization;

    /// <summary>
    /// A enumeration after the official specification confuration available under this site http://hl7-fhir.github.io/appointment.html
    /// </summary>
    public enum FHIRStatus
    {
        /// <summary>
        /// Serialized as the lowercase text given in EnumMember.
        /// </summary>
        [EnumMember(Value="booked")]
        Booked,

        [EnumMember(Value = "cancelled")]
        Cancelled,

        /// <summary>
        /// Serialized as "entered-in-error", not the member name.
        /// </summary>
        [EnumMember(Value = "entered-in-error")]
        EnteredInError
    }
}
