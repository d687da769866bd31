/*
 * Makes serializers writing to a string declare UTF-8 encoding, with no byte-order mark.
 */
using System.IO;
using System.Text;

namespace OPUS.Main.NavEgenandel
{
    public class Utf8StringWriter : StringWriter
    {
        public override Encoding Encoding
        {
            get { return new UTF8Encoding(false); }
        }
    }
}
