/*
 * XmlSerializer model of the search request root. Each public field prefixed with two underscores
 * maps to one child element. IsNullable is false on every element, so a null reference field is
 * simply not written, while the bool swap flag always holds a value. The handler reads and writes
 * these fields directly. Three XmlIgnore wrapper properties give Etternavn, Fornavn and Mellomnavn
 * access that never returns null, by creating an empty object the first time one is read.
 */
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Xml;
using System.Xml.Serialization;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses
{
    /// <remarks/>
    [SerializableAttribute()]
    [XmlRootAttribute(ElementName = "SokRequest", IsNullable = false)]
    public class SokRequest : ConvertToTypeBase
    {
        /// <remarks/>
        [XmlElementAttribute(ElementName = "UtfortAvHelseenhet", Type = typeof(Ident), IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Ident __UtfortAvHelseenhet;

        /// <remarks/>
        [XmlElementAttribute(ElementName = "Ident", Type = typeof(Ident), IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Ident __Ident;

        /// <remarks/>
        [XmlElementAttribute(ElementName = "FodtFraOgMed", Type = typeof(IsoDate), IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IsoDate __FodtFraOgMed;

        /// <remarks/>
        [XmlElementAttribute(ElementName = "FodtTilOgMed", Type = typeof(IsoDate), IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IsoDate __FodtTilOgMed;

        /// <remarks/>
        [XmlElementAttribute(ElementName="KjonnKode", IsNullable = false, DataType="token", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __KjonnKode;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Etternavn", Type=typeof(UtvidetNavnSok), IsNullable = false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public UtvidetNavnSok __Etternavn;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Fornavn", Type=typeof(UtvidetNavnSok), IsNullable = false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public UtvidetNavnSok __Fornavn;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Mellomnavn", Type=typeof(NavnSok), IsNullable = false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public NavnSok __Mellomnavn;

        /// <remarks/>
        [XmlElementAttribute(ElementName="SokOmbytteAvFornavnOgEtternavn", IsNullable = false, DataType="boolean", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SokOmbytteAvFornavnOgEtternavn;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Fylkenummer", IsNullable = false, DataType="token", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Fylkenummer;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Kommunenummer", IsNullable = false, DataType="token", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Kommunenummer;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Bydelnummer", IsNullable = false, DataType="token", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Bydelnummer;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Postnummer", IsNullable = false, DataType="token", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Postnummer;

        /// <remarks/>
        [XmlElementAttribute(ElementName="Poststednavn", Type=typeof(NavnSok), IsNullable = false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public NavnSok __Poststednavn;

        /// <remarks/>
        [XmlElementAttribute(ElementName="OmsorgspersonIdent", Type=typeof(Ident), IsNullable = false, Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Ident __OmsorgspersonIdent;


        /// <seealso cref="__Etternavn"/>
        [XmlIgnoreAttribute()]
        public UtvidetNavnSok Etternavn
        {
            // Reading Etternavn on a request without one creates an empty UtvidetNavnSok and
            // stores it, so that element is serialized from then on even if nothing in it is
            // filled in.
            get
            {
                if (__Etternavn == null)
                {
                    // The new object is stored in the field, not just returned, so changes made
                    // through the returned object reach the serialized message.
                    __Etternavn = new UtvidetNavnSok();
                }
                return __Etternavn;
            }
            set
            {
                // Assigning null removes the element, and the next read recreates an empty one.
                __Etternavn = value;
            }
        }

        /// <seealso cref="__Fornavn"/>
        [XmlIgnoreAttribute()]
        public UtvidetNavnSok Fornavn
        {
            // Same lazy creation as Etternavn, applied to __Fornavn.
            get
            {
                if (__Fornavn == null)
                {
                    __Fornavn = new UtvidetNavnSok();
                }
                return __Fornavn;
            }
            // Assigning null removes the Fornavn element until the getter is read again.
            set
            {
                __Fornavn = value;
            }
        }

        /// <seealso cref="__Mellomnavn"/>
        [XmlIgnoreAttribute()]
        public NavnSok Mellomnavn
        {
            // Mellomnavn is a NavnSok, so this wrapper creates that type rather than
            // UtvidetNavnSok.
            get
            {
                if (__Mellomnavn == null)
                {
                    __Mellomnavn = new NavnSok();
                }
                // After this line the field is non-null, so the Mellomnavn element will appear in
                // the output.
                return __Mellomnavn;
            }
            set
            {
                // Assigning null removes the element, and the next read recreates an empty
                // NavnSok.
                __Mellomnavn = value;
            }
        }
    }
}
