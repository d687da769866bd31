/*
 * Holds the Consent element: a ConsentStatus code, a ConsentDate, and the text fields Merknad and
 * GivenBy, serialized through the double-underscore fields that the XmlIgnore properties wrap.
 * XmlSerializer writes ConsentDate only when __ConsentDateSpecified is true, matching it by the
 * field name plus Specified, and both date setters turn that flag on. The constructor seeds the
 * date with the current local time, but that value stays out of the XML until a setter or the
 * deserializer marks it specified.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    using System.Xml.Serialization;
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Consent", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
    public class Consent {
        
        /// <summary>
        /// ConsentStatus is omitted while null; reading the getter creates an empty CV that is then
        /// written as an empty element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ConsentStatus", typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __ConsentStatus;
        
        /// <summary>
        /// DataType "date" writes only the calendar day, so the time of day in this DateTime is
        /// dropped on output.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ConsentDate", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __ConsentDate;
        
        /// <summary>
        /// Writing __ConsentDate directly leaves this flag unchanged. Only the ConsentDate and
        /// ConsentDateUtc setters set it, so a direct field write alone keeps the date out of the
        /// XML.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __ConsentDateSpecified;
        
        [System.Xml.Serialization.XmlElementAttribute("Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __Merknad;
        
        [System.Xml.Serialization.XmlElementAttribute("GivenBy", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __GivenBy;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV ConsentStatus {
            get {
                if (__ConsentStatus == null) {
                    __ConsentStatus = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return __ConsentStatus;
            }
            set {
                __ConsentStatus = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime ConsentDate {
            get {
                return __ConsentDate;
            }
            set {
                __ConsentDate = value;
                __ConsentDateSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime ConsentDateUtc {
            get {
                return __ConsentDate.ToUniversalTime();
            }
            set {
                __ConsentDate = value.ToLocalTime();
                __ConsentDateSpecified = true;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string Merknad {
            get {
                return __Merknad;
            }
            set {
                __Merknad = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string GivenBy {
            get {
                return __GivenBy;
            }
            set {
                __GivenBy = value;
            }
        }
        
        /// <summary>
        /// On a fresh instance, ConsentDate returns the construction time rather than
        /// DateTime.MinValue, even though the flag is still false.
        /// </summary>
        public Consent() {
            __ConsentDate = System.DateTime.Now;
        }
    }
}
