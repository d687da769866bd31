using RestSharp.Deserializers;

namespace FinnishCommon
{
    /// <summary>
    /// One item of a downloaded code set.
    /// </summary>
    [DeserializeAs(Name = "item")]
    public class CodedItem
    {
        [DeserializeAs(Name = "code")]
        public string Code { get; set; }

        [DeserializeAs(Name = "text")]
        public string Text { get; set; }

        [DeserializeAs(Name = "status")]
        public string Status { get; set; }
    }
}
