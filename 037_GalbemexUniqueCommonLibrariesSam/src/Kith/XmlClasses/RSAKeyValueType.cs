/*
 * Maps an XML type named RSAKeyValueType with two byte-array values, Modulus and Exponent, each
 * written as a namespace-qualified base64Binary element. XmlSerializer writes the fields, and the
 * XmlIgnore properties read and write those fields directly.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses {
    using System.Xml.Serialization;

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "RSAKeyValueType")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class RSAKeyValueType {

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "Modulus", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __Modulus;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "Exponent", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __Exponent;

        /// <summary>
        /// The properties hand out and store array references unchanged, so edits to a returned
        /// array reach the serialized output; a null field writes no element, since IsNullable is
        /// false.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] Modulus {
            get {
                return this.__Modulus;
            }
            set {
                this.__Modulus = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] Exponent {
            get {
                return this.__Exponent;
            }
            set {
                this.__Exponent = value;
            }
        }
    }
}
