/*
 * Wraps the coding list of a JSON type object as Coding entries.
 */
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities.SFM
{
    public class TypeInfo
    {
        [JsonProperty("coding")]
        public System.Collections.Generic.List<Coding> Coding { get; set; }
    }
}
