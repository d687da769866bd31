/*
 * Maps the element groups of the poKomponent namespace to classes that XmlSerializer reads and
 * writes, plus a typed list of StatusHjelpemiddel items. Each class keeps its XML data in public
 * fields prefixed with two underscores that carry the XmlElement attributes. XmlIgnore'd
 * properties of the same name wrap those fields: object properties create an empty instance on
 * first read, and value properties set a matching Specified flag so the serializer writes them.
 * The IHealthcareProfessionalParent and IPersonParent members let shared code read, create and
 * store a person or professional without knowing the concrete class, converting other
 * implementations through ConvertToType. The fields and flags are the state shared by the
 * serializer and the wrappers, so a value written straight into a field is only emitted once its
 * Specified flag is true.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System.Xml.Serialization;
    using System;
    using System.Collections;
    using System.Xml.Schema;
    using System.ComponentModel;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

    /// <summary>
    /// Every element here declares IsNullable=false, so a null reference field is left out of the
    /// output rather than written with xsi:nil.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "AnsvarForRapport", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]

    public class AnsvarForRapport : IHealthcareProfessionalParent
    {
        /// <summary>
        /// Written as AnsvarligRapport using the concrete HealthcareProfessional type; the
        /// AnsvarligRapport and HealthcareProfessional properties both read and write this one
        /// field.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional), ElementName = "AnsvarligRapport", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional __AnsvarligRapport;

        /// <summary>
        /// DataType date writes only the calendar date, so any time of day held here is dropped on
        /// output and a value read back carries midnight.
        /// </summary>
        [XmlElement(ElementName = "GodkjentDato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __GodkjentDato;

        /// <summary>
        /// XmlSerializer pairs this flag with __GodkjentDato by name: while false the date element
        /// is not written, and when reading it is set true if the element was present.
        /// </summary>
        [XmlIgnore()]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __GodkjentDatoSpecified;

        /// <summary>
        /// Left null, the TypeRelasjon element is omitted, but merely reading the TypeRelasjon
        /// property fills this with an empty CV.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "TypeRelasjon", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeRelasjon;

        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;

        /// <summary>
        /// Interface view of __AnsvarligRapport. The getter returns the field as is, possibly null,
        /// and never creates one. The setter stores the concrete HealthcareProfessional or null
        /// directly; any other implementation goes through ConvertToType, so the stored object is
        /// not the instance passed in and later changes to that instance are not seen here.
        /// </summary>
        [XmlIgnore()]

        public IHealthcareProfessional HealthcareProfessional { get => __AnsvarligRapport; set { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional || value == null) { __AnsvarligRapport = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional; } else { __AnsvarligRapport = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional>(); } } }
        /// <summary>
        /// Returns a new, unattached instance; it becomes part of this object only after the caller
        /// assigns it to HealthcareProfessional or AnsvarligRapport.
        /// </summary>
        public IHealthcareProfessional CreateHealthcareProfessional() { return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional(); }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional AnsvarligRapport
        {
            // A null field is replaced by an empty HealthcareProfessional on read, so even a
            // read-only check makes the element appear in the output; test __AnsvarligRapport for
            // null to avoid that.
            get => this.__AnsvarligRapport ?? (this.__AnsvarligRapport = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional());
            // Assigning null removes the AnsvarligRapport element from the output.
            set => this.__AnsvarligRapport = value;
        }


        /// <summary>
        /// Setting through this property is what marks the date for output; assigning
        /// __GodkjentDato directly leaves __GodkjentDatoSpecified as it was.
        /// </summary>
        [XmlIgnore()]
        public DateTime GodkjentDato { get => __GodkjentDato; set { __GodkjentDato = value; __GodkjentDatoSpecified = true; } }
        /// <summary>
        /// Converts between UTC and the stored local value. For example, in a zone one hour ahead
        /// of UTC, setting 23:30 UTC stores 00:30 local on the following day, so the written date
        /// is one day later than the UTC date given.
        /// </summary>
        [XmlIgnore()]
        public DateTime GodkjentDatoUtc { get => this.__GodkjentDato.ToUniversalTime(); set { __GodkjentDato = value.ToLocalTime(); __GodkjentDatoSpecified = true; } }

        [XmlIgnore()]
        public CV TypeRelasjon
        {
            // Reading creates and stores an empty CV when none is set, which then serializes as a
            // TypeRelasjon element.
            get => this.__TypeRelasjon ?? (this.__TypeRelasjon = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV());
            set => this.__TypeRelasjon = value;
        }


        [XmlIgnore()]
        public string Merknad { get => __Merknad; set => __Merknad = value; }

        /// <summary>
        /// The XmlSerializer runs this constructor before filling fields from XML.
        /// </summary>
        public AnsvarForRapport()
        {
            // Starts the date at the current local time, but the Specified flag stays false, so a
            // new instance writes no GodkjentDato until the property is set or the flag is raised.
            __GodkjentDato = DateTime.Now;
        }
    }

    /// <summary>
    /// Holds two Person slots, PersonTolkebehov and PreferertTolk; the IPersonParent.Person setter
    /// picks between them by whether the first is already filled.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "AssistertKommunikasjon", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class AssistertKommunikasjon : IPersonParent
    {

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person), ElementName = "PersonTolkebehov", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person __PersonTolkebehov;

        /// <summary>
        /// Written as true or false; __HorselsviktSpecified decides whether the element appears at
        /// all.
        /// </summary>
        [XmlElement(ElementName = "Horselsvikt", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Horselsvikt;

        /// <summary>
        /// Paired by name with __Horselsvikt; false means the element is omitted, and reading XML
        /// sets it true when the element is present.
        /// </summary>
        [XmlIgnore()]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HorselsviktSpecified;

        /// <summary>
        /// Same value-plus-flag arrangement as __Horselsvikt, paired with __SynsviktSpecified.
        /// </summary>
        [XmlElement(ElementName = "Synsvikt", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Synsvikt;

        [XmlIgnore()]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SynsviktSpecified;

        /// <summary>
        /// A CS code left null is omitted; the BehovTolkSprak property creates an empty one on
        /// read.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "BehovTolkSprak", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __BehovTolkSprak;

        /// <summary>
        /// Second person slot; the Person setter fills it only once __PersonTolkebehov is non-null.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person), ElementName = "PreferertTolk", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person __PreferertTolk;

        /// <summary>
        /// Date-only element, written only while __BehovOpphortDatoSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "BehovOpphortDato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __BehovOpphortDato;

        [XmlIgnore()]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BehovOpphortDatoSpecified;

        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// The getter always returns __PersonTolkebehov, never PreferertTolk. The setter targets
        /// __PersonTolkebehov while it is null and __PreferertTolk afterwards. Trace: set A stores
        /// A in PersonTolkebehov; set B then stores B in PreferertTolk; set C replaces B; set null
        /// clears PreferertTolk, not PersonTolkebehov. Setting null on an empty object leaves
        /// PersonTolkebehov null, so the next value still goes there. Foreign IPerson
        /// implementations are converted with ConvertToType first.
        /// </summary>
        [XmlIgnore()]

        public IPerson Person { get => __PersonTolkebehov; set { if (__PersonTolkebehov == null) { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person || value == null) { __PersonTolkebehov = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person; } else { __PersonTolkebehov = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person>(); } } else { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person || value == null) { __PreferertTolk = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person; } else { __PreferertTolk = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person>(); } } } }
        /// <summary>
        /// Returns a new, unattached Person; assigning it to Person places it by the routing rule
        /// of the Person setter.
        /// </summary>
        public IPerson CreatePerson() { return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person(); }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person PersonTolkebehov
        {
            // Because reading creates the object, reading PersonTolkebehov before the first Person
            // assignment sends that assignment to PreferertTolk instead.
            get => this.__PersonTolkebehov ?? (this.__PersonTolkebehov = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person());
            set => this.__PersonTolkebehov = value;
        }


        [XmlIgnore()]
        public bool Horselsvikt { get => __Horselsvikt; set { __Horselsvikt = value; __HorselsviktSpecified = true; } }

        [XmlIgnore()]
        public bool Synsvikt { get => __Synsvikt; set { __Synsvikt = value; __SynsviktSpecified = true; } }

        [XmlIgnore()]
        public CS BehovTolkSprak
        {
            // Reading creates an empty CS when none is set, so the BehovTolkSprak element then
            // appears in the output.
            get => this.__BehovTolkSprak ?? (this.__BehovTolkSprak = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS());
            set => this.__BehovTolkSprak = value;
        }


        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person PreferertTolk
        {
            // Reading fills an empty Person here, but does not affect where the Person setter
            // routes, which depends only on __PersonTolkebehov.
            get => this.__PreferertTolk ?? (this.__PreferertTolk = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person());
            set => this.__PreferertTolk = value;
        }


        [XmlIgnore()]
        public DateTime BehovOpphortDato { get => __BehovOpphortDato; set { __BehovOpphortDato = value; __BehovOpphortDatoSpecified = true; } }
        [XmlIgnore()]
        public DateTime BehovOpphortDatoUtc { get => this.__BehovOpphortDato.ToUniversalTime(); set { __BehovOpphortDato = value.ToLocalTime(); __BehovOpphortDatoSpecified = true; } }

        [XmlIgnore()]
        public string Merknad { get => __Merknad; set => __Merknad = value; }

        public AssistertKommunikasjon()
        {
            // The current time is a placeholder value only; with the flag false no
            // BehovOpphortDato is written until the property is set.
            __BehovOpphortDato = DateTime.Now;
        }
    }

    /// <summary>
    /// Wraps a single HealthcareProfessional as Kontaktperson, with an optional free-text note.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "KontaktpersonHelsepersonell", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class KontaktpersonHelsepersonell : IHealthcareProfessionalParent
    {

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional), ElementName = "Kontaktperson", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional __Kontaktperson;

        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Reads __Kontaktperson without creating one; the setter stores the concrete type or null
        /// directly and converts any other implementation with ConvertToType.
        /// </summary>
        [XmlIgnore()]

        public IHealthcareProfessional HealthcareProfessional { get => __Kontaktperson; set { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional || value == null) { __Kontaktperson = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional; } else { __Kontaktperson = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional>(); } } }
        /// <summary>
        /// Returns a new, unattached instance for the caller to fill and assign.
        /// </summary>
        public IHealthcareProfessional CreateHealthcareProfessional() { return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional(); }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional Kontaktperson
        {
            // A null field becomes an empty HealthcareProfessional on read, which then serializes
            // as a Kontaktperson element.
            get => this.__Kontaktperson ?? (this.__Kontaktperson = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.HealthcareProfessional());
            set => this.__Kontaktperson = value;
        }


        [XmlIgnore()]
        public string Merknad { get => __Merknad; set => __Merknad = value; }
    }

    /// <summary>
    /// Groups two coded values, an optional year, an optional flag and one reference Person; the
    /// Person of IPersonParent always maps to Referanseperson.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "ParorendeForesatt", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class ParorendeForesatt : IPersonParent
    {

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "Slektskap", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Slektskap;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "Omsorgsfunksjon", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Omsorgsfunksjon;

        /// <summary>
        /// Held as text with the gYear data type, so the caller supplies the year text itself;
        /// there is no Specified flag, and null omits the element.
        /// </summary>
        [XmlElement(ElementName = "FodselsarMindrearigParorende", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "gYear", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FodselsarMindrearigParorende;

        /// <summary>
        /// Written as true or false only while __NarmesteParorendeSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "NarmesteParorende", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __NarmesteParorende;

        /// <summary>
        /// Paired by name with __NarmesteParorende by XmlSerializer; reading XML sets it true when
        /// the element is present.
        /// </summary>
        [XmlIgnore()]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __NarmesteParorendeSpecified;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person), ElementName = "Referanseperson", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person __Referanseperson;

        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Unlike AssistertKommunikasjon, there is one person slot, so every assignment replaces
        /// __Referanseperson; foreign implementations are converted with ConvertToType.
        /// </summary>
        [XmlIgnore()]

        public IPerson Person { get => __Referanseperson; set { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person || value == null) { __Referanseperson = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person; } else { __Referanseperson = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person>(); } } }
        /// <summary>
        /// Returns a new, unattached Person; it is kept only after being assigned to Person or
        /// Referanseperson.
        /// </summary>
        public IPerson CreatePerson() { return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person(); }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Slektskap
        {
            // Reading creates an empty Slektskap code that will be serialized; check __Slektskap
            // for null to test presence without that side effect.
            get => this.__Slektskap ?? (this.__Slektskap = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS());
            set => this.__Slektskap = value;
        }


        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Omsorgsfunksjon
        {
            // Same create-on-read behavior as Slektskap, for the Omsorgsfunksjon element.
            get => this.__Omsorgsfunksjon ?? (this.__Omsorgsfunksjon = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS());
            set => this.__Omsorgsfunksjon = value;
        }


        [XmlIgnore()]
        public string FodselsarMindrearigParorende { get => __FodselsarMindrearigParorende; set => __FodselsarMindrearigParorende = value; }

        [XmlIgnore()]
        public bool NarmesteParorende { get => __NarmesteParorende; set { __NarmesteParorende = value; __NarmesteParorendeSpecified = true; } }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person Referanseperson
        {
            // A null field becomes an empty Person on read, which the Person getter then also
            // returns.
            get => this.__Referanseperson ?? (this.__Referanseperson = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person());
            set => this.__Referanseperson = value;
        }


        [XmlIgnore()]
        public string Merknad { get => __Merknad; set => __Merknad = value; }
    }

    /// <summary>
    /// Two free-text fields and one reference Person; the IPersonParent members work on
    /// Referanseperson.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "PasientrelatertKontaktperson", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class PasientrelatertKontaktperson : IPersonParent
    {

        [XmlElement(ElementName = "StillingRolle", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StillingRolle;

        [XmlElement(ElementName = "Arbeidssted", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Arbeidssted;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person), ElementName = "Referanseperson", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person __Referanseperson;

        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Every assignment replaces __Referanseperson; the concrete Person or null is stored
        /// directly and other implementations are converted with ConvertToType.
        /// </summary>
        [XmlIgnore()]

        public IPerson Person { get => __Referanseperson; set { if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person || value == null) { __Referanseperson = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person; } else { __Referanseperson = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person>(); } } }
        /// <summary>
        /// Returns a new, unattached Person for the caller to fill and assign.
        /// </summary>
        public IPerson CreatePerson() { return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person(); }

        [XmlIgnore()]
        public string StillingRolle { get => __StillingRolle; set => __StillingRolle = value; }

        [XmlIgnore()]
        public string Arbeidssted { get => __Arbeidssted; set => __Arbeidssted = value; }

        [XmlIgnore()]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person Referanseperson
        {
            // Reading creates and keeps an empty Person, so the Referanseperson element then
            // appears in the output.
            get => this.__Referanseperson ?? (this.__Referanseperson = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Person());
            set => this.__Referanseperson = value;
        }


        [XmlIgnore()]
        public string Merknad { get => __Merknad; set => __Merknad = value; }
    }

    /// <summary>
    /// Typed wrapper over ArrayList; the typed members below overload or hide the base ones, while
    /// the inherited object-typed members stay callable.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]

    public class StatusHjelpemiddelCollection : ArrayList
    {
        /// <summary>
        /// Appends the item, null included, and returns the same reference so a caller can add and
        /// then fill it in one expression.
        /// </summary>
        public StatusHjelpemiddel Add(StatusHjelpemiddel obj)
        {
            base.Add(obj);
            return obj;
        }

        /// <summary>
        /// Appends a new StatusHjelpemiddel and returns it; with three items in the list, the
        /// returned item sits at index 3 and Count becomes 4.
        /// </summary>
        public StatusHjelpemiddel Add()
        {
            return (Add(new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel()));
        }

        /// <summary>
        /// The index must lie from 0 to Count inclusive, else ArrayList throws
        /// ArgumentOutOfRangeException; items at and after the index move up by one.
        /// </summary>
        public void Insert(int index, StatusHjelpemiddel obj)
        {
            base.Insert(index, obj);
        }

        /// <summary>
        /// Removes the first item equal to obj by Equals; if none matches, the list is unchanged
        /// and nothing is thrown.
        /// </summary>
        public void Remove(StatusHjelpemiddel obj)
        {
            base.Remove(obj);
        }

        /// <summary>
        /// Hides the object-typed base indexer. The getter casts each item, so an item of another
        /// type added through the inherited members would raise InvalidCastException here, while a
        /// null item reads back as null.
        /// </summary>
        public new StatusHjelpemiddel this[int index]
        {
            get => ((StatusHjelpemiddel)(base[index]));
            set => base[index] = value;
        }
    }
}
