/*
 * Declares an internal parent holding one Regarding, with XmlIgnore placed on the interface
 * property.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.XmlClasses
{
    /// <summary>
    /// Summary description for IRegardingParent.
    /// </summary>
    internal interface IRegardingParent
    {
        [XmlIgnore]
        Regarding Regarding { get; set; }
    }

}
