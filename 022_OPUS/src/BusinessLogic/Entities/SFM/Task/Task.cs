/*
 * Plain field classes that Newtonsoft.Json fills from a FHIR bundle of tasks, each field bound by
 * its JsonProperty name. Each entry's resource describes one task with its status, intent,
 * priority, owner, subject reference and dates. It also carries contained resources with their own
 * identifiers, names, addresses, telecoms and types. The class names repeat those of the
 * medication statement model but live in their own namespace, so the two sets are separate types
 * and do not mix.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System;

namespace OPUS.BusinessLogic.Entities.SFM.Task
{
    public class Coding
    {
        [JsonProperty("code")]
        public string Code;

        [JsonProperty("display")]
        public string Display;

        [JsonProperty("system")]
        public string System;
    }

    public class Contained
    {
        [JsonProperty("active")]
        public bool Active;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("identifier")]
        public List<Identifier> Identifier;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("resourceType")]
        public string ResourceType;

        /// <summary>
        /// Typed as object, so Newtonsoft stores a JSON object or array as JObject or JArray and a
        /// primitive as its plain .NET value; callers must check which shape arrived before use.
        /// </summary>
        [JsonProperty("name")]
        public object Name;

        [JsonProperty("address")]
        public List<Address> Address;

        [JsonProperty("extension")]
        public List<Extension> Extension;

        [JsonProperty("telecom")]
        public List<Telecom> Telecom;

        /// <summary>
        /// A list here, whereas Identifier.Type below holds a single Type.
        /// </summary>
        [JsonProperty("type")]
        public List<Type> Type;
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
        [JsonProperty("extension")]
        public List<Extension> ExExtension;

        [JsonProperty("url")]
        public string Url;

        [JsonProperty("valueString")]
        public string ValueString;

        /// <summary>
        /// Nullable, unlike the medication statement extension, so a missing valueDateTime stays
        /// null.
        /// </summary>
        [JsonProperty("valueDateTime")]
        public DateTime? ValueDateTime;
    }

    public class For
    {
        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;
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

    public class Link
    {
        [JsonProperty("relation")]
        public string Relation;

        [JsonProperty("url")]
        public string Url;
    }

    public class Meta
    {
        [JsonProperty("profile")]
        public List<string> Profile;

        /// <summary>
        /// Nullable here, so a missing timestamp stays null instead of reading as
        /// DateTime.MinValue.
        /// </summary>
        [JsonProperty("lastUpdated")]
        public DateTime? LastUpdated;

        [JsonProperty("versionId")]
        public string VersionId;
    }

    public class Owner
    {
        [JsonProperty("display")]
        public string Display;

        [JsonProperty("reference")]
        public string Reference;
    }

    public class Resource
    {
        /// <summary>
        /// Non-nullable, so an absent authoredOn yields DateTime.MinValue; the same holds for
        /// lastModified below.
        /// </summary>
        [JsonProperty("authoredOn")]
        public DateTime AuthoredOn;

        [JsonProperty("code")]
        public Code Code;

        [JsonProperty("contained")]
        public List<Contained> Contained;

        [JsonProperty("description")]
        public string Description;

        /// <summary>
        /// The JSON key for is a C# keyword in lower case, and the attribute binds it to the field
        /// For.
        /// </summary>
        [JsonProperty("for")]
        public For For;

        [JsonProperty("id")]
        public string Id;

        [JsonProperty("intent")]
        public string Intent;

        [JsonProperty("lastModified")]
        public DateTime LastModified;

        [JsonProperty("meta")]
        public Meta Meta;

        [JsonProperty("owner")]
        public Owner Owner;

        [JsonProperty("priority")]
        public string Priority;

        [JsonProperty("resourceType")]
        public string ResourceType;

        [JsonProperty("status")]
        public string Status;
    }

    public class Search
    {
        [JsonProperty("mode")]
        public string Mode;
    }

    public class Telecom
    {
        [JsonProperty("system")]
        public string System;

        [JsonProperty("use")]
        public string Use;

        [JsonProperty("value")]
        public string Value;
    }

    /// <summary>
    /// Holds only codings; a text property on a type object in the JSON is ignored by default,
    /// since no field receives it.
    /// </summary>
    public class Type
    {
        [JsonProperty("coding")]
        public List<Coding> Coding;
    }

}
