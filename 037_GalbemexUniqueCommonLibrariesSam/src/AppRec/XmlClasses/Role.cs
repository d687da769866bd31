/*
 * Gives the Kith CS coded value a root element named Role without adding members, so Receiver can
 * type its Role element by this class.
 */
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Xml;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="Role", IsNullable=false)]
    public partial class Role : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS {
        public Role() {}
    }
}
