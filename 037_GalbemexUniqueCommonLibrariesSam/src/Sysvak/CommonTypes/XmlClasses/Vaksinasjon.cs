/*
 * Represents a given vaccination as a HendelseBase event, adding whether it was given on site, the
 * product used, its batch number and the documentation form. The product and documentation are
 * CV-typed and, like the batch string, are omitted when null. The on-site flag is a bool with no
 * Specified companion, so it is always written, as false unless set. The consultation and
 * registration dates come from the base class and are written only after they are assigned.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// Marked EditorBrowsable Always so it shows in completion lists, while its fields stay
    /// Advanced and are reached directly, since this class adds no properties.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Vaksinasjon", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Vaksinasjon : HendelseBase
    {
        /// <summary>
        /// Om vaksinasjon blir/er satt på stedet
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="ErVaksinasjonSattPaStedet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public bool __ErVaksinasjonSattPaStedet;
        
        /// <summary>
        /// Preparat som har blitt brukt
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="Preparat", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Preparat;
        
        /// <summary>
        /// Preparatets batchnummer
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Batchnummer", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Batchnummer;
        
        /// <summary>
        /// Dokumentasjonsform
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="Dokumentasjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Dokumentasjon;
    }
}
