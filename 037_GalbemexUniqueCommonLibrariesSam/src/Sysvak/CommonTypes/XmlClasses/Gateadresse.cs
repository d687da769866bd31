/*
 * Holds a street address for XML serialization: street name, house number and an optional letter.
 * Both strings are plain fields that disappear from the XML when null. The integer house number
 * uses the Specified pattern, so an unset number, which would otherwise be written as 0, can be
 * left out.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Gateadresse", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Gateadresse
    {
        /// <summary>
        /// Gatenavn.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Gatenavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Gatenavn;
        
        /// <summary>
        /// Husnummer i gaten.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Husnummer", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="int", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public int __Husnummer;
        
        /// <summary>
        /// XmlSerializer writes Husnummer only while this is true, and sets it to true when it
        /// reads the element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __HusnummerSpecified;
        
        /// <summary>
        /// Eventuell bokstav i adressen.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Bokstav", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Bokstav;
        
        /// <summary>
        /// Husnummer i gaten.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int Husnummer
        {
            // Returns the field regardless of the flag, so an unset house number reads as 0.
            get
            {
                return this.__Husnummer;
            }
            set
            {
                this.__Husnummer = value;
                // Any assignment marks the number present, including 0 or a negative value, since
                // the setter performs no range check.
                this.__HusnummerSpecified = true;
            }
        }
    }
}
