/*
 * Describes the vaccinated person either by an Ident (VaksinandIdent) or by personal data without
 * an identifier (VaksinandUtenIdent). TargetVaksinand in the handler reports which form is present
 * by testing each field for null. AddVaksinandIdent and AddVaksinandUtenIdentTarget each fill one
 * field and leave the other unchanged.
 */
using System;
using System.CodeDom.Compiler;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses
{
    /// <remarks/>
    [XmlType(TypeName = "Vaksinand")]
    [System.Serializable]
    #pragma warning disable 1591
    public class Vaksinand
    {
        /// <remarks/>
        [XmlElement(typeof(Ident), ElementName = "VaksinandIdent", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Ident __VaksinandIdent;
        /// <remarks/>
        [XmlElement(typeof(VaksinandUtenIdent), ElementName = "VaksinandUtenIdent", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public VaksinandUtenIdent __VaksinandUtenIdent;

        /// <summary>
        /// Both fields start null, so a new instance has no child elements.
        /// </summary>
        public Vaksinand()
        {
        }
    }


    #pragma warning restore 1591
}
