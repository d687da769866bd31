/*
 * Declares FHIR-shaped resource classes whose lowercase member names match the JSON keys when they
 * are serialized by name. Each resource class fixes resourceType in an initialized public field,
 * so an instance names its type without the caller setting it. Nested classes mirror FHIR data
 * types such as names, periods, codings and extensions. SfmSubOrganization reuses SfmOrganization
 * and adds a parent reference.
 */
using System.Collections.Generic;
using Rallavik.SFM.Models;

namespace Rallavik.SFM.ModelsSFM
{
    public class SfmSubOrganization : SfmOrganization
    {
        /// <summary>
        /// Links the sub-organization to its parent through a reference string.
        /// </summary>
        public PartOf partOf { get; set; }
    }
    public class PartOf
    {
        public string reference { get; set; }
    }
    public class CodingOrganization
    {
        public List<Coding> coding { get; set; }
    }
    /// <summary>
    /// Extensions nest three levels: an organization extension holds detail extensions, and each
    /// detail holds url-tagged properties that carry a string or a date-time value.
    /// </summary>
    public class ExtensionOrganizationProperty
    {
        public string url { get; set; }
        public string valueString { get; set; }
        public string valueDateTime { get; set; }
    }
    public class ExtensionOrganizationDetail
    {
        public List<ExtensionOrganizationProperty> extension { get; set; }
        public string url { get; set; }
    }
    public class ExtensionOrganization
    {
        public List<ExtensionOrganizationDetail> extension { get; set; }
        public string url { get; set; }
    }
    public class Ratio
    {
        public Quantity numerator { get; set; }
        public Quantity denominator { get; set; }
    }

    public class CodeableConcept
    {
        public List<Coding> coding { get; set; }
        public string text { get; set; }
    }

    public class SfmPerson
    {
        public string id { get; set; }
        public Meta meta { get; set; }
        public bool active { get; set; }
        public List<Identifier> identifier { get; set; }
        public List<HumanName> name { get; set; }
        public List<ContactPoint> telecom { get; set; }
        public string gender { get; set; }
        public string birthDate { get; set; }
        /// <summary>
        /// This is a public field with an initializer, so it holds Person unless it is overwritten.
        /// </summary>
        public string resourceType = "Person";
    }
    public class SfmPatient
    {
        public string id { get; set; }
        public Meta meta { get; set; }
        public bool active { get; set; }
        public List<Identifier> identifier { get; set; }
        public List<HumanName> name { get; set; }
        /// <summary>
        /// Unlike on SfmPerson, telecom here uses the Telecom type, and a patient also carries
        /// addresses.
        /// </summary>
        public List<Telecom> telecom { get; set; }
        public string gender { get; set; }
        public string birthDate { get; set; }
        public List<Address> address { get; set; }
        public string resourceType = "Patient";
    }
    public class SfmOrganization
    {
        public string id { get; set; }
        public Meta meta { get; set; }
        public List<Identifier> identifier { get; set; }
        public List<CodingOrganization> type { get; set; }
        public string name { get; set; }
        /// <summary>
        /// This is nullable, unlike active on the other resources, so an organization can leave it
        /// unset instead of defaulting to false.
        /// </summary>
        public bool? active { get; set; }
        public List<ContactPoint> telecom { get; set; }
        public List<Address> address { get; set; }
        public List<ExtensionOrganization> extension { get; set; }
        public string resourceType = "Organization";
    }
    public class QualificationCode
    {
        public List<Coding> coding { get; set; }
        public string text { get; set; }
    }

    /// <summary>
    /// Start and end stay as strings; nothing here parses them or checks their order.
    /// </summary>
    public class Period
    {
        public string start { get; set; }
        public string end { get; set; }
    }

    public class Qualification
    {
        public QualificationCode code { get; set; }
        public Period period { get; set; }
    }
    public class Meta
    {
        public string versionId { get; set; }
        public List<string> profile { get; set; }
    }
    public class HumanName
    {
        public string use { get; set; }
        public string family { get; set; }
        /// <summary>
        /// A name keeps one family name and a list of given names.
        /// </summary>
        public List<string> given { get; set; }
    }

    public class SfmPractitioner
    {
        public string id { get; set; }
        public Meta meta { get; set; }
        public bool active { get; set; }
        public List<Identifier> identifier { get; set; }
        public List<HumanName> name { get; set; }
        public List<Address> address { get; set; }
        public string gender { get; set; }
        public string birthDate { get; set; }
        /// <summary>
        /// Each qualification pairs a coded qualification with a period.
        /// </summary>
        public List<Qualification> qualification { get; set; }
        public string resourceType = "Practitioner";
    }
}
