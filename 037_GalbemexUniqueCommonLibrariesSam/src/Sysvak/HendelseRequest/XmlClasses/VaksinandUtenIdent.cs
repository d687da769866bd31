/*
 * Holds personal data for a vaccinated person without an identifier: birth date, sex as a CS code,
 * names, an optional Adresse, and Ident references for a caregiver and a document.
 * AddVaksinandUtenIdentTarget sets the basic fields through the Fodselsdato property and pushes
 * the instance. AddAdresseTarget, AddOmsorgspersonIdent and AddDokumentasjonIdent then attach the
 * rest. Reference fields left null are omitted on serialization.
 */
using System;
using System.CodeDom.Compiler;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses
{
    /// <remarks/>
    [XmlType(TypeName = "VaksinandUtenIdent")]
    [System.Serializable]
    #pragma warning disable 1591
    public class VaksinandUtenIdent
    {
        /// <remarks/>
        [XmlElement(ElementName = "Fodselsdato", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public DateTime __Fodselsdato;
        /// <remarks/>
        [XmlIgnoreAttribute]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public bool __FodselsdatoSpecified;
        /// <remarks/>
        [XmlElement(typeof(CS), ElementName = "Kjonn", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public CS __Kjonn;
        /// <remarks/>
        [XmlElement(ElementName = "Fornavn", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Fornavn;
        /// <remarks/>
        [XmlElement(ElementName = "Mellomnavn", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Mellomnavn;
        /// <remarks/>
        [XmlElement(ElementName = "Etternavn", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __Etternavn;
        /// <remarks/>
        [XmlElement(typeof(Adresse), ElementName = "Adresse", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Adresse __Adresse;
        /// <remarks/>
        [XmlElement(typeof(Ident), ElementName = "OmsorgspersonIdent", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Ident __OmsorgspersonIdent;
        /// <remarks/>
        [XmlElement(typeof(Ident), ElementName = "Dokumentasjon", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Ident __Dokumentasjon;
        /// <summary>
        /// This is the wrapper code should use. XmlIgnore leaves serialization to __Fodselsdato and
        /// its Specified flag.
        /// </summary>
        [XmlIgnore]
        public DateTime Fodselsdato
        {
            get{return __Fodselsdato;}
            // Also sets __FodselsdatoSpecified, which XmlSerializer pairs with __Fodselsdato by
            // the member name plus Specified pattern. While the flag is false, no Fodselsdato
            // element is written.
            set{__Fodselsdato= value; __FodselsdatoSpecified = true;}
        }

        public VaksinandUtenIdent()
        {
            // Defaults the date to the current time without marking it specified. The date is
            // therefore not serialized unless it is set through the property or read from XML.
            __Fodselsdato = DateTime.Now;
        }
    }


    #pragma warning restore 1591
}
