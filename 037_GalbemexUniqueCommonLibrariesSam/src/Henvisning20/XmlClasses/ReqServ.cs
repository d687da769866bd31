/*
 * Describes a requested service: a ServType, a ReqDate, a Priority and a Comment, where Comment is
 * the class from this namespace. Serialization uses the double-underscore fields. The ServType,
 * Priority and Comment getters create empty objects on first read. ReqDate is written only once
 * __ReqDateSpecified is true, which both date setters set. The constructor seeds ReqDate with the
 * current local time but leaves it unspecified.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("ReqServ", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class ReqServ {
        
        /// <summary>
        /// ServType is left out while null; reading its getter makes an empty element appear.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ServType", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __ServType;
        
        /// <summary>
        /// DataType "date" keeps only the day part of the DateTime in the written XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ReqDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __ReqDate;
        
        /// <summary>
        /// This flag is set by the ReqDate and ReqDateUtc setters, or by XmlSerializer when a
        /// ReqDate element is read. A direct write to __ReqDate does not set it.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __ReqDateSpecified;
        
        /// <summary>
        /// Priority is omitted while null and written empty once its getter has run.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Priority", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Priority;
        
        /// <summary>
        /// Comment is omitted while null. After the Comment getter runs, an empty Comment element
        /// is written even if none of its own fields are filled.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Comment", typeof(Comment), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Comment __Comment;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS ServType {
            get {
                if (__ServType == null) {
                    __ServType = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
                }
                return __ServType;
            }
            set {
                __ServType = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime ReqDate {
            get {
                return __ReqDate;
            }
            set {
                __ReqDate = value;
                __ReqDateSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime ReqDateUtc {
            get {
                return __ReqDate.ToUniversalTime();
            }
            set {
                __ReqDate = value.ToLocalTime();
                __ReqDateSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Priority {
            get {
                if (__Priority == null) {
                    __Priority = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
                }
                return __Priority;
            }
            set {
                __Priority = value;
            }
        }
        
        /// <summary>
        /// Reading a nested path such as Comment.Heading creates both objects, so two nested empty
        /// elements end up in the XML.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Comment Comment {
            get {
                if (__Comment == null) {
                    __Comment = new Comment();
                }
                return __Comment;
            }
            set {
                __Comment = value;
            }
        }
        
        /// <summary>
        /// Until a setter runs, ReqDate returns this construction time while the element stays
        /// unwritten.
        /// </summary>
        public ReqServ() {
            __ReqDate = System.DateTime.Now;
        }
    }
}
