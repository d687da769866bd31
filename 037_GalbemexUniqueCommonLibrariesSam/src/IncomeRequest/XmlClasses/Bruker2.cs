/*
 * Maps the user element of an income request as two string child elements, brukerId and
 * brukertypeKode. XmlSerializer writes them from public fields, and properties over the same
 * fields serve callers such as CreateBruker.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "Bruker2")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class Bruker2 {

        /// <summary>
        /// IsNullable=false means a null value is left out of the output rather than written as a
        /// nil element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "brukerId", IsNullable=false, DataType="string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __brukerId;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "brukertypeKode", IsNullable=false, DataType="string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __brukertypeKode;

        /// <summary>
        /// XmlIgnore keeps the property from being serialized a second time; reads and writes go
        /// straight to the field.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string brukerId {
            get {
                return this.__brukerId;
            }
            set {
                this.__brukerId = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string brukertypeKode {
            get {
                return this.__brukertypeKode;
            }
            set {
                this.__brukertypeKode = value;
            }
        }
    }
}
