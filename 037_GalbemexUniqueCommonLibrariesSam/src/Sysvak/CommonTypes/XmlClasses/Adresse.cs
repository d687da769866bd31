/*
 * Holds a patient address as an XML-serializable object in the sysvak namespace: a residential
 * area, a street address, a mail address string and an optional moving date. The public
 * double-underscore fields carry the XmlSerializer mappings. The properties are marked XmlIgnore
 * and only wrap those fields. Flyttedato follows the serializer's Specified pattern: the date is
 * written only while __FlyttedatoSpecified is true, and the property setter is what turns that
 * flag on.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    
    /// <summary>
    /// Implements IBostedsomradeParent and IGateadresseParent; besides the serialized fields, the
    /// class exposes the Bostedsomrade, Gateadresse and Flyttedato properties.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Adresse", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Adresse : IBostedsomradeParent, IGateadresseParent
    {
        /// <summary>
        /// With IsNullable=false, a null reference is left out of the XML entirely instead of being
        /// written as an xsi:nil element; the same holds for the other reference fields here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Bostedsomrade), ElementName="Bostedsomrade", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Bostedsomrade __Bostedsomrade;
        
        /// <summary>
        /// Pasientens gatenavn, husnummer og [eventuell] bokstav.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Gateadresse), ElementName="Gateadresse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Gateadresse __Gateadresse;
        
        /// <summary>
        /// Adressen for Brevpost, ved for eksempel at pasienten har postbokstyre.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="BrevpostAdresse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __BrevpostAdresse;
        
        /// <summary>
        /// Dato for eventuell flytting
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Flyttedato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public System.DateTime __Flyttedato;
        
        /// <summary>
        /// The name is the field name plus Specified, so XmlSerializer writes Flyttedato only while
        /// this is true and sets it to true itself when it reads the element; XmlIgnore keeps the
        /// flag itself out of the XML.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __FlyttedatoSpecified;
        
        /// <summary>
        /// XmlIgnore stops the serializer from mapping the Bostedsomrade element a second time
        /// through this property; only the field carries the mapping.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Bostedsomrade Bostedsomrade
        {
            get
            {
                return this.__Bostedsomrade;
            }
            set
            {
                this.__Bostedsomrade = value;
            }
        }
        
        /// <summary>
        /// Pasientens gatenavn, husnummer og [eventuell] bokstav.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Gateadresse Gateadresse
        {
            get
            {
                return this.__Gateadresse;
            }
            set
            {
                this.__Gateadresse = value;
            }
        }
        
        /// <summary>
        /// Dato for eventuell flytting
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime Flyttedato
        {
            get
            {
                return this.__Flyttedato;
            }
            set
            {
                this.__Flyttedato = value;
                // Any assignment, even of DateTime.MinValue, marks the date as present; to drop it
                // from the XML again, __FlyttedatoSpecified has to be set back to false directly.
                this.__FlyttedatoSpecified = true;
            }
        }
        
        public Adresse()
        {
            // Starts at the current local time but stays unspecified, so a fresh Adresse writes no
            // Flyttedato while the getter still returns the construction moment. Because DataType
            // is date, only the yyyy-MM-dd part of any value reaches the XML.
            this.__Flyttedato = System.DateTime.Now;
        }
    }
}
