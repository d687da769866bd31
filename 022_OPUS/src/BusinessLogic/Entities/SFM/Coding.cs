/*
 * Holds one JSON coding entry, mapping its lowercase code and system keys onto properties.
 */
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM
{
    public class Coding
    {
        [JsonProperty("code")]
        public string Code { get; set; }

        [JsonProperty("system")]
        public string System { get; set; }
    }
}
