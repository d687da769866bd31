/*
 * Plain field classes that Newtonsoft.Json fills from a FHIR bundle of medication statements, each
 * field bound to its JSON property by the JsonProperty name. The root holds paging links, a total
 * and entries, and each entry carries one resource with its extensions, identifiers, medication
 * reference, subject and dosages. Value-type fields absent from the JSON keep their defaults,
 * while reference-type fields stay null, so readers must allow for both.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM.MedicalStatement
{
    public class SfmMedicalStatement
    {
        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("type")]
        public string Type;

        [JsonProperty("link")]
        public List<Link> Link;

        /// <summary>
        /// Stays 0 when the bundle omits total, so by value alone it can't be told apart from a
        /// real count of zero.
        /// </summary>
        [JsonProperty("total")]
        public int Total;

        [JsonProperty("entry")]
        public List<Entry> Entry;
    }

    public class Coding
    {
        [JsonProperty("system")]
        public string System;

        [JsonProperty("code")]
        public string Code;

        [JsonProperty("display")]
        public string Display;
    }

    public class Dosage
    {
        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("sequence")]
        public int Sequence;

        [JsonProperty("text")]
        public string Text;
    }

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
        /// <summary>
        /// Nested extensions of the same class, so a complex extension forms a tree of any depth.
        /// </summary>
        [JsonProperty("extension")]
        public List<Extension> ExExtension;

        [JsonProperty("url")]
        public string Url;

        /// <summary>
        /// Non-nullable, so an extension without valueDateTime reads as DateTime.MinValue rather
        /// than null, unlike ValueBoolean below.
        /// </summary>
        [JsonProperty("valueDateTime")]
        public System.DateTime ValueDateTime;

        [JsonProperty("valueCodeableConcept")]
        public ValueCodeableConcept ValueCodeableConcept;

        [JsonProperty("valueReference")]
        public ValueReference ValueReference;

        [JsonProperty("valueBoolean")]
        public bool? ValueBoolean;

        /// <summary>
        /// Kept as text, so no date parsing or time-zone conversion happens for valueDate.
        /// </summary>
        [JsonProperty("valueDate")]
        public string ValueDate;

        [JsonProperty("valueString")]
        public string ValueString;

        [JsonProperty("valueQuantity")]
        public ValueQuantity ValueQuantity;
    }

    public class Identifier
    {
        [JsonProperty("use")]
        public string Use;

        /// <summary>
        /// Refers to the Type class declared below in this namespace, which takes precedence over
        /// System.Type here.
        /// </summary>
        [JsonProperty("type")]
        public Type Type;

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

    public class MedicationReference
    {
        [JsonProperty("reference")]
        public string Reference;

        [JsonProperty("type")]
        public string Type;

        [JsonProperty("display")]
        public string Display;
    }

    /// <summary>
    /// Shared by the bundle and each resource; lastUpdated is non-nullable, so a missing timestamp
    /// reads as DateTime.MinValue.
    /// </summary>
    public class Meta
    {
        [JsonProperty("lastUpdated")]
        public System.DateTime LastUpdated;

        [JsonProperty("profile")]
        public List<string> Profile;
    }

    public class Resource
    {
        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("text")]
        public Text Text;

        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("identifier")]
        public List<Identifier> Identifier;

        [JsonProperty("status")]
        public string Status;

        [JsonProperty("medicationReference")]
        public MedicationReference MedicationReference;

        /// <summary>
        /// Only the display text of the subject is bound; any other subject properties in the JSON
        /// are dropped.
        /// </summary>
        [JsonProperty("subject")]
        public Subject Subject;

        [JsonProperty("dosage")]
        public List<Dosage> Dosage;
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

    public class Text
    {
        [JsonProperty("status")]
        public string Status;

        [JsonProperty("div")]
        public string Div;
    }

    /// <summary>
    /// Holds only the free text of an identifier type; codings sent in the JSON are not bound,
    /// since Newtonsoft ignores unmapped properties by default.
    /// </summary>
    public class Type
    {
        [JsonProperty("text")]
        public string Text;
    }

    public class ValueCodeableConcept
    {
        [JsonProperty("coding")]
        public List<Coding> Coding;
    }

    public class ValueQuantity
    {
        /// <summary>
        /// An absent value leaves 0, which looks the same as a real zero quantity.
        /// </summary>
        [JsonProperty("value")]
        public int Value;

        [JsonProperty("unit")]
        public string Unit;
    }

    public class ValueReference
    {
        [JsonProperty("reference")]
        public string Reference;

        [JsonProperty("display")]
        public string Display;
    }

}
