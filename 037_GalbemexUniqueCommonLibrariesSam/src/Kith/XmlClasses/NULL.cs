/*
 * Declares nine codes whose XML text equals their identifiers; their numeric values follow
 * declaration order from NI as 0 to NINF as 8, so reordering changes the numbers but not the XML.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    [System.SerializableAttribute()]
    public enum NULL
    {
        [XmlEnum(Name = "NI")]
        NI,

        [XmlEnum(Name = "NA")]
        NA,

        [XmlEnum(Name = "UNK")]
        UNK,

        [XmlEnum(Name = "NASK")]
        NASK,

        [XmlEnum(Name = "ASKU")]
        ASKU,

        [XmlEnum(Name = "NAV")]
        NAV,

        [XmlEnum(Name = "OTH")]
        OTH,

        [XmlEnum(Name = "PINF")]
        PINF,

        [XmlEnum(Name = "NINF")]
        NINF,
    }
}
