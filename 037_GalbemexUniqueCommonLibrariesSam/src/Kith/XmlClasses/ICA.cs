/*
 * Maps member SHA_1 to the XML text SHA-1, since identifiers cannot contain hyphens.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    [System.SerializableAttribute()]
    public enum ICA
    {
        [XmlEnum(Name = "SHA-1")]
        SHA_1,
    }
}
