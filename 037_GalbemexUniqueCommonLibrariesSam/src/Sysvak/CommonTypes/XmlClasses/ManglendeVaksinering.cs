/*
 * Represents an event where a vaccination was not given, adding a coded reason and a coded
 * duration of postponement or pause to the HendelseBase fields. Both are CV-typed fields with no
 * wrappers or logic, and a null value is omitted from the XML. The class inherits the base
 * constructor, so its two dates start at the current time but remain unspecified.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// EditorBrowsable Always, unlike the Advanced setting on the helper types, keeps this event
    /// type visible in editor completion lists.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="ManglendeVaksinering", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class ManglendeVaksinering : HendelseBase
    {
        /// <summary>
        /// Årsak til at pasienten ikke er vaksinert
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="ArsakTilManglendeVaksinering", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __ArsakTilManglendeVaksinering;
        
        /// <summary>
        /// Varighet av forskyvning/opphold
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="Varighet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Varighet;
    }
}
