/*
 * Pairs each FHIR contained-resource id with its local reference form, which is the same text
 * prefixed by '#'. Both enums hold that text in Description. Only ContainedResourceReference also
 * carries EnumMember, so data-contract serialization writes the '#' string rather than the member
 * name.
 */
using System.ComponentModel;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge;

public enum ContainedResourceId
{
    [Description("containedOrganization")]
    ContainedOrganization,

    [Description("containedLocation")]
    ContainedLocation,

    [Description("containedPractitioner")]
    ContainedPractitioner,

    [Description("containedPatient")]
    ContainedPatient
}

public enum ContainedResourceReference
{
    [Description("#containedOrganization")] [EnumMember(Value = "#containedOrganization")]
    ContainedOrganization,

    [Description("#containedLocation")] [EnumMember(Value = "#containedLocation")]
    ContainedLocation,

    [Description("#containedPractitioner")] [EnumMember(Value = "#containedPractitioner")]
    ContainedPractitioner,

    [Description("#containedPatient")] [EnumMember(Value = "#containedPatient")]
    ContainedPatient
}
