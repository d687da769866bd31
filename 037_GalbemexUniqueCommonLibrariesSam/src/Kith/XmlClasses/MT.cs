/*
 * Maps text_plain to the XML text text/plain, since identifiers cannot contain a slash.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    [System.SerializableAttribute()]
    public enum MT
    {
        [XmlEnum(Name = "text/plain")]
        text_plain,
    }
}
