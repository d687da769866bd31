/*
 * Deserializes a JSON search result whose entries each wrap one allergy record, using public
 * fields mapped to the JSON keys. The root holds the entries, links and a total, and each Entry
 * carries a Resource with coded clinical and verification status, reactions, notes, onset values
 * and a contained list of person records. Classes declared here shadow same-named types in outer
 * namespaces, so Coding inside this namespace is the local one with Display, and Type means the
 * local class, not System.Type. Non-nullable int, bool and DateTime fields take their defaults
 * when a key is absent, and Newtonsoft throws when such a key holds JSON null.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM.KjAllergyIntolerance
{
    /// <summary>
    /// Notice: Properties has the same name as the JSON 
    /// </summary>
    public class KjAllergyIntolerance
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

        /// <summary>
        /// Total is read as the JSON gives it and is not compared with Entry.Count; an absent key
        /// leaves 0.
        /// </summary>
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

        /// <summary>
        /// Code reuses the Extension class, so the default rules for valueBoolean and valueDateTime
        /// apply here as well.
        /// </summary>
        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("text")]
        public string Text;
    }

    /// <summary>
    /// Adds Display to code and system; every coding list in this namespace binds to this class
    /// instead of OPUS.BusinessLogic.Entities.SFM.Coding.
    /// </summary>
    public class Coding
    {

        [JsonProperty("code")]
        public string Code;

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("system")]
        public string System;
    }

    /// <summary>
    /// Contained folds the keys of any contained resource into one shape; keys that an item's JSON
    /// lacks stay null, false or default.
    /// </summary>
    public class Contained
    {

        [JsonProperty("active")]
        public bool Active;

        [JsonProperty("address")]
        public List<Address> Address;

        [JsonProperty("birthDate")]
        public string BirthDate;

        [JsonProperty("gender")]
        public string Gender;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("identifier")]
        public List<Identifier> Identifier;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("name")]
        public List<Name> Name;

        [JsonProperty("qualification")]
        public List<Qualification> Qualification;

        [JsonProperty("resourceType")]
        public string ResourceType;
    }

    /// <summary>
    /// Entry pairs one Resource with its fullUrl and search mode.
    /// </summary>
    public class Entry
    {

        [JsonProperty("fullUrl")]
        public string FullUrl;

        [JsonProperty("resource")]
        public Resource Resource;

        [JsonProperty("search")]
        public Search Search;
    }

    public class Extension
    {

        [JsonProperty("url")]
        public string Url;

        /// <summary>
        /// A missing valueBoolean and an explicit false both read as false, because the field is
        /// not nullable.
        /// </summary>
        [JsonProperty("valueBoolean")]
        public bool ValueBoolean;

        /// <summary>
        /// An extension without valueDateTime gets DateTime.MinValue here, so only extensions whose
        /// JSON has the key carry a real date.
        /// </summary>
        [JsonProperty("valueDateTime")]
        public DateTime ValueDateTime;

        [JsonProperty("valueReference")]
        public ValueReference ValueReference;

        [JsonProperty("valueCoding")]
        public ValueCoding ValueCoding;
    }

    public class Identifier
    {

        [JsonProperty("system")]
        public string System;

        /// <summary>
        /// Type here is the local class below, which shadows System.Type in this namespace; write
        /// System.Type in full when the runtime type is meant.
        /// </summary>
        [JsonProperty("type")]
        public Type Type;

        [JsonProperty("use")]
        public string Use;

        [JsonProperty("value")]
        public string Value;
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

    public class Meta
    {

        /// <summary>
        /// Newtonsoft parses the date text into DateTime; a missing lastUpdated leaves
        /// DateTime.MinValue.
        /// </summary>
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

    public class Note
    {

        [JsonProperty("text")]
        public string Text;
    }

    public class OnsetAge
    {

        /// <summary>
        /// Value is an int, so a missing value key gives 0, which reads the same as an onset at age
        /// 0.
        /// </summary>
        [JsonProperty("value")]
        public int Value;
    }

    public class Patient
    {

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;
    }

    /// <summary>
    /// Start and End are not nullable, so a period without an end key reads End as
    /// DateTime.MinValue.
    /// </summary>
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
    /// Resource holds one record per entry; Patient and Recorder keep reference strings only and
    /// are not resolved to objects here.
    /// </summary>
    public class Resource
    {

        [JsonProperty("category")]
        public List<string> Category;

        [JsonProperty("clinicalStatus")]
        public ClinicalStatus ClinicalStatus;

        [JsonProperty("code")]
        public Code Code;

        [JsonProperty("contained")]
        public List<Contained> Contained;

        [JsonProperty("criticality")]
        public string Criticality;

        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("identifier")]
        public List<Identifier> Identifier;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("note")]
        public List<Note> Note;

        [JsonProperty("patient")]
        public Patient Patient;

        [JsonProperty("reaction")]
        public List<Reaction> Reaction;

        /// <summary>
        /// Unlike Allergy.RecordedDate, this field is not nullable, so a record without
        /// recordedDate yields DateTime.MinValue instead of null.
        /// </summary>
        [JsonProperty("recordedDate")]
        public DateTime RecordedDate;

        [JsonProperty("recorder")]
        public Recorder Recorder;

        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("verificationStatus")]
        public VerificationStatus VerificationStatus;

        /// <summary>
        /// Typed as string rather than DateTime, so an onset that is not a full timestamp still
        /// deserializes.
        /// </summary>
        [JsonProperty("onsetDateTime")]
        public string OnsetDateTime;

        /// <summary>
        /// OnsetAge is an object and stays null when the JSON has no onsetAge key.
        /// </summary>
        [JsonProperty("onsetAge")]
        public OnsetAge OnsetAge;
    }

    public class Search
    {

        [JsonProperty("mode")]
        public string Mode;
    }

    public class Type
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

    public class ValueReference
    {

        [JsonProperty("reference")]
        public string Reference;
    }

    public class VerificationStatus
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;

        [JsonProperty("extension")]
        public List<Extension> Extension;
    }
}
