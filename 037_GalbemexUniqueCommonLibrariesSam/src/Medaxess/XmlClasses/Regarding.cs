// The Regarding element (whom a Medaxess message concerns) that IRegardingParent names. Its fields are the values
// IMedaxessHandler.GetRegarding/SetRegarding carry, under the lower-case element names the message's other elements have
// (MedaxessHandler: header/senttime, body/typeid ...).
using System;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.XmlClasses
{
    [Serializable, XmlRoot(ElementName = "regarding", IsNullable = false)]
    public class Regarding
    {
        [XmlElement(ElementName = "lastname")]
        public string Lastname;
        [XmlElement(ElementName = "firstname")]
        public string Firstname;
        [XmlElement(ElementName = "dob")]
        public string Dob;
        [XmlElement(ElementName = "role")]
        public string Role;
    }
}
