// The Dialogmelding 2006-10-11 content classes (Foresporsel, Notat, Person) in a minimal form, after DialogmeldingHandler
// (the elements it reads and writes), the interfaces beside them
// (IRollerRelatertNotatCollectionParent, IPersonTarget, IAddressTarget, IPersonIdentCollectionParent,
// ITelecomCollectionParent) and the element names of their 2013-01-23 counterparts in Dialogmelding11/XmlClasses.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses
{
    /// <summary>
    /// Question element: each optional value is a field the serializer writes, the dates have
    /// Specified flags, and the [XmlIgnore] properties give the handlers typed access without
    /// adding elements of their own.
    /// </summary>
    [XmlRoot(ElementName = "Foresporsel", IsNullable=false)]
    [Serializable()]
    public class Foresporsel : IRollerRelatertNotatCollectionParent
    {
        /// <summary>
        /// A coded value; MessageHandlerTargetingBase reads its __V, __S and __DN as value,
        /// kodeverk and DN.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "TypeForesp", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CV __TypeForesp;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "Sporsmal", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __Sporsmal;

        /// <summary>
        /// The element name keeps the letter å while the field is __Formal; the serializer matches
        /// on ElementName, so the field can be renamed but the name string must stay as the schema
        /// spells it.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "Formål", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CV __Formal;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "Begrunnelse", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __Begrunnelse;

        /// <summary>
        /// A CS carries only a value, which GetCSValue reads from __V; there is no code system.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CS), ElementName = "Hastegrad", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CS __Hastegrad;

        /// <summary>
        /// DataType date makes the serializer write only the day, so any time of day in the value
        /// is lost on output.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "FraDato", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        public DateTime __FraDato;

        /// <summary>
        /// XmlSerializer writes __FraDato only while this flag is true and sets it when reading
        /// finds the element; left false, an unset date is omitted instead of written as the
        /// minimum DateTime.
        /// </summary>
        [XmlIgnore]
        public bool __FraDatoSpecified;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "TilDato", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        public DateTime __TilDato;

        [XmlIgnore]
        public bool __TilDatoSpecified;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "TypeJournalinfo", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CV __TypeJournalinfo;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "DokIdForesp", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __DokIdForesp;

        /// <summary>
        /// Each item of the collection becomes its own RollerRelatertNotat element directly under
        /// Foresporsel, with no wrapping element; a null collection writes none.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(RollerRelatertNotat), ElementName = "RollerRelatertNotat", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public RollerRelatertNotatCollection __RollerRelatertNotatCollection;

        // Setting a date marks it as present, so the optional element is written.
        [XmlIgnore]
        public DateTime FraDato
        {
            get { return __FraDato; }
            // Assigning __FraDato directly leaves the flag as it was; the property never clears
            // it, so omitting the date again means setting __FraDatoSpecified to false.
            set { __FraDato = value; __FraDatoSpecified = true; }
        }

        [XmlIgnore]
        public DateTime TilDato
        {
            get { return __TilDato; }
            // Same rule as FraDato, for the TilDato element.
            set { __TilDato = value; __TilDatoSpecified = true; }
        }

        /// <summary>
        /// [XmlIgnore] on these properties keeps the serializer from writing the collection a
        /// second time under the property name.
        /// </summary>
        [XmlIgnore]
        public RollerRelatertNotatCollection RollerRelatertNotatCollection
        {
            get { return __RollerRelatertNotatCollection; }
            set { __RollerRelatertNotatCollection = value; }
        }

        [XmlIgnore]
        public IEnumerator RollerRelatertNotatEnumerator
        {
            // Each read gives a new enumerator at the start of the collection, or null when there
            // is none; a caller stepping through items must keep the one it got.
            get { return __RollerRelatertNotatCollection == null ? null : __RollerRelatertNotatCollection.GetEnumerator(); }
        }
    }

    /// <summary>
    /// Note element with the same date and collection pattern as Foresporsel; it holds at most one
    /// Foresporsel, unlike the root, which holds a collection of them.
    /// </summary>
    [XmlRoot(ElementName = "Notat", IsNullable=false)]
    [Serializable()]
    public class Notat : IRollerRelatertNotatCollectionParent
    {
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "TemaKodet", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CV __TemaKodet;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "Tema", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __Tema;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "TekstNotatInnhold", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __TekstNotatInnhold;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "Merknad", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __Merknad;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "DokIdNotat", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __DokIdNotat;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "DatoNotat", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        public DateTime __DatoNotat;

        /// <summary>
        /// Serializer flag for __DatoNotat; it is set by the DatoNotat property or by reading the
        /// element.
        /// </summary>
        [XmlIgnore]
        public bool __DatoNotatSpecified;

        /// <summary>
        /// A single nested question; null means no Foresporsel element is written.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Foresporsel), ElementName = "Foresporsel", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public Foresporsel __Foresporsel;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(RollerRelatertNotat), ElementName = "RollerRelatertNotat", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public RollerRelatertNotatCollection __RollerRelatertNotatCollection;

        [XmlIgnore]
        public DateTime DatoNotat
        {
            get { return __DatoNotat; }
            set { __DatoNotat = value; __DatoNotatSpecified = true; }
        }

        [XmlIgnore]
        public RollerRelatertNotatCollection RollerRelatertNotatCollection
        {
            get { return __RollerRelatertNotatCollection; }
            set { __RollerRelatertNotatCollection = value; }
        }

        [XmlIgnore]
        public IEnumerator RollerRelatertNotatEnumerator
        {
            get { return __RollerRelatertNotatCollection == null ? null : __RollerRelatertNotatCollection.GetEnumerator(); }
        }
    }

    /// <summary>
    /// Person data that serves three interfaces through its properties: Address,
    /// PersonIdentCollection with its enumerator, and TeleComCollection with its enumerator.
    /// </summary>
    [XmlRoot(ElementName = "Person", IsNullable=false)]
    [Serializable()]
    public class Person : IAddressTarget, IPersonIdentCollectionParent, ITelecomCollectionParent
    {
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "GivenName", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __GivenName;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "MiddleName", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __MiddleName;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "FamilyName", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __FamilyName;

        /// <summary>
        /// The identifiers are written as repeated Ident elements; the interface-facing property
        /// for this field is PersonIdentCollection.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Ident), ElementName = "Ident", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public IdentCollection __IdentCollection;

        /// <summary>
        /// Only one Address element, unlike the repeated Ident and TeleCom elements.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Address), ElementName = "Address", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public Address __Address;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(TeleCom), ElementName = "TeleCom", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public TeleComCollection __TeleComCollection;

        [XmlIgnore]
        public Address Address
        {
            get { return __Address; }
            set { __Address = value; }
        }

        /// <summary>
        /// Reads and writes the same __IdentCollection field under the name the ident interface
        /// uses.
        /// </summary>
        [XmlIgnore]
        public IdentCollection PersonIdentCollection
        {
            get { return __IdentCollection; }
            set { __IdentCollection = value; }
        }

        [XmlIgnore]
        public IEnumerator PersonIdentEnumerator
        {
            get { return __IdentCollection == null ? null : __IdentCollection.GetEnumerator(); }
        }

        [XmlIgnore]
        public TeleComCollection TeleComCollection
        {
            get { return __TeleComCollection; }
            set { __TeleComCollection = value; }
        }

        [XmlIgnore]
        public IEnumerator TeleComEnumerator
        {
            // As with the other enumerators, a new one per read, and null when there are no
            // TeleCom entries.
            get { return __TeleComCollection == null ? null : __TeleComCollection.GetEnumerator(); }
        }
    }
}
