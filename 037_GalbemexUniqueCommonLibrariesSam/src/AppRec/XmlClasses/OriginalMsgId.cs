/*
 * Maps an OriginalMsgId XML element onto a message type as a Kith CS value, an issue date and an
 * Id string, writing IssueDate only while __IssueDateSpecified is true.
 */
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Xml;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="OriginalMsgId", IsNullable=false)]
    public partial class OriginalMsgId {
        
        [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="MsgType", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __MsgType;
        [System.Xml.Serialization.XmlElementAttribute(ElementName="IssueDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="dateTime")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __IssueDate;
        
        /// <summary>
        /// Not serialized itself; XmlSerializer pairs it with __IssueDate by name, writes IssueDate
        /// only when it is true and sets it on read when the element is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __IssueDateSpecified;
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Id", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Id;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime IssueDate {
            get {
                return this.__IssueDate;
            }
            // Setting the date through this property also marks it as specified; assigning
            // __IssueDate directly leaves the flag unchanged, so the date stays unwritten.
            set {
                this.__IssueDate = value;
                this.__IssueDateSpecified = true;
            }
        }
        /// <summary>
        /// Seeds the date with the local current time but leaves the flag false, so a new object
        /// writes no IssueDate until the property is set.
        /// </summary>
        public OriginalMsgId() {
            this.__IssueDate = System.DateTime.Now;
        }
    }
}
