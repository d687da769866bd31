/*
 * Deserializes a JSON bundle into public fields mapped to its keys, with one loose set of classes
 * covering several resource kinds. An Entry may carry a Resource, an Item reference or both. A
 * Resource can nest its own Entry list and Contained items, Contained nests CoContained and
 * Extension nests ExExtension, so the shape follows the JSON to any depth. Contained merges
 * dosage, medication, allergy and person keys, and each item fills only the fields its JSON
 * carries. More dates and value fields are nullable here than in the allergy model, which keeps
 * absent keys distinct from false, 0 or DateTime.MinValue.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM.LibList
{
    public class SfmLibList
    {
        [JsonProperty("entry")]
        public List<Entry> Entry;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("link")]
        public List<Link> Link;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("total")]
        public int Total;

        [JsonProperty("type")]
        public string Type;
    }

    public class Address
    {

        [JsonProperty("city")]
        public string City;

        [JsonProperty("postalCode")]
        public string PostalCode;

        [JsonProperty("text")]
        public string Text;

        [JsonProperty("type")]
        public string Type;

        [JsonProperty("use")]
        public string Use;
    }

    public class ClinicalStatus
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;
    }

    public class Code
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;

        [JsonProperty("text")]
        public string Text;
    }

    /// <summary>
    /// Shadows OPUS.BusinessLogic.Entities.SFM.Coding for every coding list in this namespace and
    /// adds Display; inside this class the name System means the string field.
    /// </summary>
    public class Coding
    {

        [JsonProperty("system")]
        public string System;

        [JsonProperty("code")]
        public string Code;

        [JsonProperty("display")]
        public string Display;
    }

    /// <summary>
    /// Merges dosage and medication keys, allergy keys such as criticality and reaction, and person
    /// keys such as birthDate and qualification; check ResourceType before reading a group, since
    /// the others stay null or default.
    /// </summary>
    public class Contained
    {

        [JsonProperty("dosage")]
        public List<Dosage> Dosage;

        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("identifier")]
        public List<Identifier> Identifier;

        [JsonProperty("medicationReference")]
        public MedicationReference MedicationReference;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("status")]
        public string Status;

        [JsonProperty("subject")]
        public Subject Subject;

        [JsonProperty("text")]
        public Text Text;

        [JsonProperty("category")]
        public List<string> Category;

        [JsonProperty("clinicalStatus")]
        public ClinicalStatus ClinicalStatus;

        [JsonProperty("code")]
        public Code Code;

        /// <summary>
        /// C# forbids a field named after its enclosing class, so CoContained holds the nested
        /// contained key and makes Contained recursive.
        /// </summary>
        [JsonProperty("contained")]
        public List<Contained> CoContained;

        [JsonProperty("criticality")]
        public string Criticality;

        [JsonProperty("patient")]
        public Patient Patient;

        [JsonProperty("reaction")]
        public List<Reaction> Reaction;

        /// <summary>
        /// Nullable here, unlike the allergy model's Resource.RecordedDate, so an absent
        /// recordedDate stays null.
        /// </summary>
        [JsonProperty("recordedDate")]
        public DateTime? RecordedDate;

        [JsonProperty("recorder")]
        public Recorder Recorder;

        [JsonProperty("verificationStatus")]
        public VerificationStatus VerificationStatus;

        /// <summary>
        /// Active is not nullable, so items that carry no active key read it as false.
        /// </summary>
        [JsonProperty("active")]
        public bool Active;

        [JsonProperty("address")]
        public List<Address> Address;

        [JsonProperty("birthDate")]
        public string BirthDate;

        [JsonProperty("gender")]
        public string Gender;

        [JsonProperty("name")]
        public List<Name> Name;

        [JsonProperty("qualification")]
        public List<Qualification> Qualification;
    }

    public class Dosage
    {

        [JsonProperty("extension")]
        public List<Extension> Extension;

        /// <summary>
        /// Sequence is an int, so a dosage without a sequence key reads 0, the same as an explicit
        /// 0.
        /// </summary>
        [JsonProperty("sequence")]
        public int Sequence;

        [JsonProperty("text")]
        public string Text;
    }

    /// <summary>
    /// Resource, Search and Item can each be null, depending on which keys the entry's JSON
    /// carries.
    /// </summary>
    public class Entry
    {

        [JsonProperty("resource")]
        public Resource Resource;

        [JsonProperty("search")]
        public Search Search;

        [JsonProperty("fullUrl")]
        public string FullUrl;

        [JsonProperty("item")]
        public Item Item;
    }

    /// <summary>
    /// Every value slot is a reference or nullable type, so each stays null when its key is absent
    /// and the filled slot shows the value kind.
    /// </summary>
    public class Extension
    {

        [JsonProperty("url")]
        public string Url;

        [JsonProperty("valueCodeableConcept")]
        public ValueCodeableConcept ValueCodeableConcept;

        /// <summary>
        /// The same enclosing-name rule as Contained applies: ExExtension holds nested extensions
        /// under the extension key.
        /// </summary>
        [JsonProperty("extension")]
        public List<Extension> ExExtension;

        [JsonProperty("valueString")]
        public string ValueString;

        [JsonProperty("valueDateTime")]
        public DateTime? ValueDateTime;

        [JsonProperty("valueReference")]
        public ValueReference ValueReference;

        [JsonProperty("valueCoding")]
        public ValueCoding ValueCoding;

        [JsonProperty("valueBoolean")]
        public bool? ValueBoolean;

        /// <summary>
        /// A valueDate key goes into this string field, separate from the DateTime? that
        /// valueDateTime fills.
        /// </summary>
        [JsonProperty("valueDate")]
        public string ValueDate;

        [JsonProperty("valueQuantity")]
        public ValueQuantity ValueQuantity;

        /// <summary>
        /// JSON decimals land in a double, so a value such as 0.1 is held in binary floating point,
        /// not as an exact decimal.
        /// </summary>
        [JsonProperty("valueDecimal")]
        public double? ValueDecimal;

        /// <summary>
        /// The content stays an encoded string; nothing here decodes it.
        /// </summary>
        [JsonProperty("valueBase64Binary")]
        public string ValueBase64Binary;
    }

    public class Identifier
    {

        [JsonProperty("system")]
        public string System;

        [JsonProperty("type")]
        public Type Type;

        [JsonProperty("use")]
        public string Use;

        [JsonProperty("value")]
        public string Value;
    }

    public class Issue
    {

        [JsonProperty("code")]
        public string Code;

        [JsonProperty("diagnostics")]
        public string Diagnostics;

        [JsonProperty("severity")]
        public string Severity;
    }

    /// <summary>
    /// Item pairs display text with a reference string, the same pair Patient uses; the reference
    /// is not resolved here.
    /// </summary>
    public class Item
    {

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;
    }

    public class Link
    {

        [JsonProperty("relation")]
        public string Relation;

        [JsonProperty("url")]
        public string Url;
    }

    public class Manifestation
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;
    }

    public class MedicationReference
    {

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;

        [JsonProperty("type")]
        public string Type;
    }

    public class Meta
    {

        [JsonProperty("lastUpdated")]
        public DateTime LastUpdated;

        [JsonProperty("profile")]
        public List<string> Profile;

        [JsonProperty("versionId")]
        public string VersionId;
    }

    public class Name
    {

        [JsonProperty("family")]
        public string Family;

        [JsonProperty("given")]
        public List<string> Given;

        [JsonProperty("use")]
        public string Use;
    }

    public class Patient
    {

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;
    }

    public class Period
    {

        [JsonProperty("end")]
        public DateTime End;

        [JsonProperty("start")]
        public DateTime Start;
    }

    public class Qualification
    {

        [JsonProperty("code")]
        public Code Code;

        [JsonProperty("period")]
        public Period Period;
    }

    public class Reaction
    {

        [JsonProperty("manifestation")]
        public List<Manifestation> Manifestation;

        [JsonProperty("severity")]
        public string Severity;
    }

    public class Recorder
    {

        [JsonProperty("reference")]
        public string Reference;
    }

    /// <summary>
    /// A resource may hold nested entries, contained items or issue messages; Date is nullable, so
    /// a missing date stays null.
    /// </summary>
    public class Resource
    {

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("issue")]
        public List<Issue> Issue;

        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("code")]
        public Code Code;

        [JsonProperty("contained")]
        public List<Contained> Contained;

        [JsonProperty("date")]
        public DateTime? Date;

        [JsonProperty("entry")]
        public List<Entry> Entry;

        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("mode")]
        public string Mode;

        [JsonProperty("status")]
        public string Status;

        [JsonProperty("text")]
        public Text Text;
    }

    public class Search
    {

        [JsonProperty("mode")]
        public string Mode;
    }

    public class Subject
    {

        [JsonProperty("display")]
        public string Display;
    }

    /// <summary>
    /// Div holds the markup as one string; nothing here parses it.
    /// </summary>
    public class Text
    {

        [JsonProperty("div")]
        public string Div;

        [JsonProperty("status")]
        public string Status;
    }

    /// <summary>
    /// Shadows System.Type in this namespace even with using System in effect, so write System.Type
    /// in full when the runtime type is meant.
    /// </summary>
    public class Type
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;

        [JsonProperty("text")]
        public string Text;
    }

    public class ValueCodeableConcept
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;
    }

    public class ValueCoding
    {

        [JsonProperty("code")]
        public string Code;

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("system")]
        public string System;
    }

    /// <summary>
    /// Value is a non-nullable double, so a quantity without a value key reads 0.
    /// </summary>
    public class ValueQuantity
    {

        [JsonProperty("unit")]
        public string Unit;

        [JsonProperty("value")]
        public double Value;
    }

    public class ValueReference
    {

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;

        /// <summary>
        /// Identifier resolves to the local class, whose Type is the local Type with coding and
        /// text.
        /// </summary>
        [JsonProperty("identifier")]
        public Identifier Identifier;

        [JsonProperty("type")]
        public string Type;
    }

    public class VerificationStatus
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;

        [JsonProperty("extension")]
        public List<Extension> Extension;
    }
}
