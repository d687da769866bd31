/*
 * Maps a JSON identifier object by its lowercase keys; its type object deserializes into TypeInfo,
 * whose coding list holds Coding entries.
 */
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM
{
    public class Identifier
    {
        [JsonProperty("system")]
        public string System { get; set; }

        [JsonProperty("type")]
        public TypeInfo Type { get; set; }

        [JsonProperty("use")]
        public string Use { get; set; }

        [JsonProperty("value")]
        public string Value { get; set; }
    }
}
