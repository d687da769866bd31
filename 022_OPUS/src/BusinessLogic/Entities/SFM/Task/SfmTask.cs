/*
 * Maps a JSON bundle in which the root holds links, metadata, a count and entries, with Address
 * and Code declared locally for this namespace. Total is an int, so a missing key reads as 0 and a
 * JSON null makes deserialization fail.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities.SFM.Task
{
    public class SfmTask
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

        /// <summary>
        /// Line is a list, so an address keeps several text lines in their JSON order.
        /// </summary>
        [JsonProperty("line")]
        public List<string> Line;

        [JsonProperty("postalCode")]
        public string PostalCode;

        [JsonProperty("text")]
        public string Text;

        [JsonProperty("type")]
        public string Type;

        [JsonProperty("use")]
        public string Use;
    }

    public class Code
    {

        [JsonProperty("coding")]
        public List<Coding> Coding;

        [JsonProperty("text")]
        public string Text;
    }
}
