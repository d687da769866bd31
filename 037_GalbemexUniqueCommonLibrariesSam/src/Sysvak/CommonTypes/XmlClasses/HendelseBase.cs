/*
 * Abstract base for the sysvak events recorded about a vaccine: it holds the action, the
 * consultation date, the registration time, the vaccine code and the registering health unit.
 * ManglendeVaksinering and Vaksinasjon derive from it and add their own elements. The action and
 * both dates use the XmlSerializer Specified pattern, so each is written only once its property
 * setter or direct code has marked it. The constructor seeds both dates with the current time
 * without marking them, so a new event carries no dates in its XML until they are assigned.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
    
    
    /// <summary>
    /// Abstract, so instances come only from subclasses such as Vaksinasjon and
    /// ManglendeVaksinering.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="HendelseBase", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public abstract class HendelseBase
    {
        
        /// <summary>
        /// Has a companion Specified flag, so the action is omitted from the XML until it is marked
        /// present.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="HendelseAksjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public HendelseAksjon __HendelseAksjon;
        
        /// <summary>
        /// Must be true for HendelseAksjon to appear; the serializer sets it when it reads the
        /// element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __HendelseAksjonSpecified;
        
        /// <summary>
        /// Dato vaksinen ble gitt
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Konsultasjonsdato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public System.DateTime __Konsultasjonsdato;
        
        /// <summary>
        /// Gate for Konsultasjonsdato; with DataType date, only the calendar day of that value is
        /// written.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __KonsultasjonsdatoSpecified;
        
        /// <summary>
        /// Når hendelsen ble registrert i sysvaknavet
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Registreringsdato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="dateTime", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public System.DateTime __Registreringsdato;
        
        /// <summary>
        /// Gate for Registreringsdato; DataType dateTime keeps the time of day as well, unlike
        /// Konsultasjonsdato.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __RegistreringsdatoSpecified;
        
        /// <summary>
        /// Vaccine code typed as CV; a null value omits the element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName="Vaksine", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Vaksine;
        
        /// <summary>
        /// Her signaliseres hvilket HPR-nr og hvilket avdelingsident som utfører hendelsen. Kan eventuelt signalisere at klient har systemansvarlig-rettigheter eller annen rolle tilegnet en fysisk enhet.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident), ElementName="RegistrerendeHelseenhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident __RegistrerendeHelseenhet;
        
        /// <summary>
        /// XmlIgnore: the field, not this wrapper, carries the XML mapping.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public HendelseAksjon HendelseAksjon
        {
            get
            {
                return this.__HendelseAksjon;
            }
            set
            {
                this.__HendelseAksjon = value;
                // Setting any value, including the type's default, marks the action present.
                this.__HendelseAksjonSpecified = true;
            }
        }
        
        /// <summary>
        /// Dato vaksinen ble gitt
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime Konsultasjonsdato
        {
            get
            {
                return this.__Konsultasjonsdato;
            }
            set
            {
                this.__Konsultasjonsdato = value;
                // Any assignment marks the consultation date present, so it is written from then
                // on.
                this.__KonsultasjonsdatoSpecified = true;
            }
        }
        
        /// <summary>
        /// Når hendelsen ble registrert i sysvaknavet
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime Registreringsdato
        {
            get
            {
                return this.__Registreringsdato;
            }
            set
            {
                this.__Registreringsdato = value;
                // Same rule for the registration time: assigning it turns on its Specified flag.
                this.__RegistreringsdatoSpecified = true;
            }
        }
        
        /// <summary>
        /// Protected, so it runs only as part of constructing a subclass.
        /// </summary>
        protected HendelseBase()
        {
            // Both dates start at the current local time but stay unspecified, so the getters
            // return the construction moment while the XML omits the dates.
            this.__Konsultasjonsdato = System.DateTime.Now;
            // A separate DateTime.Now call, so this value can differ from Konsultasjonsdato by the
            // time elapsed between the two calls.
            this.__Registreringsdato = System.DateTime.Now;
        }
    }
}
