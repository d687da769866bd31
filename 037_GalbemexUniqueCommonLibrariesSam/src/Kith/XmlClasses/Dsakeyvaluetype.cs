/*
 * Maps an XML type named DSAKeyValueType as seven byte-array fields, each serialized as a
 * namespace-qualified base64Binary element, with one pass-through property per field.
 * XmlSerializer writes the fields, and the properties are marked XmlIgnore so no value is emitted
 * twice.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses {
    using System.Xml.Serialization;

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "DSAKeyValueType")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class DSAKeyValueType {

        /// <summary>
        /// Form Qualified writes each element with the namespace in effect for this type rather
        /// than unqualified. Under base64Binary the bytes appear as Base64 text: 3 bytes become 4
        /// characters, and 20 bytes become 7 groups, or 28 characters.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "P", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __P;

        /// <summary>
        /// With IsNullable=false, a null array writes no element, and a missing element leaves the
        /// field null after reading.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "Q", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __Q;

        /// <summary>
        /// An empty array is not null, so it still writes an element, with empty content.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "G", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __G;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "Y", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __Y;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "J", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __J;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "Seed", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __Seed;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "PgenCounter", IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "base64Binary")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public byte[] __PgenCounter;

        /// <summary>
        /// The getter returns the stored array itself, so changing its bytes changes what the next
        /// serialization writes; the setter likewise keeps the caller's array.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] P {
            get {
                return this.__P;
            }
            set {
                this.__P = value;
            }
        }

        /// <summary>
        /// Every property here follows the same plain pattern, with no checks on length or content;
        /// any byte array, including an empty one, is accepted.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] Q {
            get {
                return this.__Q;
            }
            set {
                this.__Q = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] G {
            get {
                return this.__G;
            }
            set {
                this.__G = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] Y {
            get {
                return this.__Y;
            }
            set {
                this.__Y = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] J {
            get {
                return this.__J;
            }
            set {
                this.__J = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] Seed {
            get {
                return this.__Seed;
            }
            set {
                this.__Seed = value;
            }
        }

        /// <summary>
        /// Like the other six values, this one is stored and written as Base64 of raw bytes, and no
        /// link between the values is checked.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] PgenCounter {
            get {
                return this.__PgenCounter;
            }
            set {
                this.__PgenCounter = value;
            }
        }
    }
}
