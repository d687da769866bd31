/*
 * Describes one validation message: an optional coded reason, the message type and the field in
 * the XML message where it arose. Instances are collected in ValideringsmeldingCollection on
 * Behandlingsresultat. The type follows the XmlSerializer Specified pattern, so it is written only
 * after the ValideringsmeldingType setter or direct code has set the flag. The reason and field
 * are omitted when null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// ValideringsmeldingCollection.Add() creates instances with the implicit parameterless
    /// constructor, leaving every field at its default.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Valideringsmelding", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Valideringsmelding
    {
        /// <summary>
        /// Eventuell årsak til valideringsmelding
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Arsak", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Arsak;
        
        /// <summary>
        /// Type valideringsmelding
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="ValideringsmeldingType", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public ValideringsmeldingType __ValideringsmeldingType;
        
        /// <summary>
        /// Gate for ValideringsmeldingType; while false, the element is omitted even though the
        /// field holds the type's default value.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __ValideringsmeldingTypeSpecified;
        
        /// <summary>
        /// Felt i XML-meldingen hvor meldingen oppstod. Pekeuttrykk.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Felt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Felt;
        
        /// <summary>
        /// Type valideringsmelding
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ValideringsmeldingType ValideringsmeldingType
        {
            // Returns the field regardless of the flag, so an unmarked instance reports the
            // default value.
            get
            {
                return this.__ValideringsmeldingType;
            }
            set
            {
                this.__ValideringsmeldingType = value;
                // Marking the type on every assignment means even the default value is written
                // explicitly.
                this.__ValideringsmeldingTypeSpecified = true;
            }
        }
    }
}
