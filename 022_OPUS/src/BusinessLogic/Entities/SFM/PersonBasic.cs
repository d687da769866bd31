/*
 * Maps a JSON person record's active flag, id, resource type and identifier list; a missing active
 * key leaves Active false, the same as an explicit false.
 */
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM
{
    public class PersonBasic
    {
        [JsonProperty("active")]
        public bool Active { get; set; }

        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("identifier")]
        public System.Collections.Generic.List<Identifier> Identifier { get; set; }

        [JsonProperty("resourceType")]
        public string ResourceType { get; set; }
    }
}
