/*
 * Declares a read/write SubOrg property so that code can reach an object's single SubOrg child.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses {
    internal interface ISubOrgParent {
        SubOrg SubOrgChild { get; set; }
    }
}
