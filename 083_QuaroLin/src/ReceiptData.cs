/*
 * Holds one receipt as a raw JSON object together with three string forms.
 */
using Newtonsoft.Json.Linq;

namespace QuaroLin
{
    public class ReceiptData
    {
        public JObject Raw { get; set; }
        public string Formatted { get; set; }
        public string Blob { get; set; }
        public string BlobNoHeader { get; set; }
    }
}
