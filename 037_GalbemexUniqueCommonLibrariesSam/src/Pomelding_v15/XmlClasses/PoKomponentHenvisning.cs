// The PO component 1.5 next of kin, assisted communication and coded-value list with their parent interfaces, which the
// Henvisning11Handler takes from this namespace and poKomponentHandlerBaseV15 reads and adds, one class for both; the
// assisted communication also names the interpreter persons the 1.5 base targets.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// Gives code one way to read or replace the next-of-kin list of whichever part carries it,
    /// without knowing that part's type; the list is an untyped ArrayList, so a reader must cast
    /// each item.
    /// </summary>
    public interface IParorendeForesattCollectionParent
    {
        /// <summary>
        /// Enumerator over the same list that ParorendeForesattCollection exposes; the interface
        /// does not require a new enumerator on each read, so that is up to the implementer.
        /// </summary>
        IEnumerator ParorendeForesattCollectionEnum { get; }
        ArrayList ParorendeForesattCollection { get; set; }
    }

    /// <summary>
    /// Same shape as the next-of-kin parent, but for assisted communication, with the list member
    /// declared first; the order of interface members has no effect on implementers.
    /// </summary>
    public interface IAssistertKommunikasjonCollectionParent
    {
        ArrayList AssistertKommunikasjonCollection { get; set; }
        IEnumerator AssistertKommunikasjonCollectionEnum { get; }
    }

    /// <summary>
    /// No property wrappers: callers and the serializer use the three public fields directly, and
    /// each field is written only when it is not null.
    /// </summary>
    [Serializable]
    public class ParorendeForesatt
    {
        /// <summary>
        /// Relationship as a coded simple value (CS); IsNullable=false means a null field leaves
        /// the element out instead of writing an xsi:nil element.
        /// </summary>
        [XmlElement(Type=typeof(CS), ElementName="Slektskap", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Slektskap;
        [XmlElement(Type=typeof(CS), ElementName="Omsorgsfunksjon", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Omsorgsfunksjon;
        /// <summary>
        /// No Namespace is given, so with Form Qualified the element takes the namespace of the
        /// enclosing type's element.
        /// </summary>
        [XmlElement(ElementName="Merknad", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    [Serializable]
    public partial class AssistertKommunikasjon
    {
        [XmlElement(ElementName="Merknad", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Date the need ended, as a TS value; like the other reference fields here, it is omitted
        /// when null.
        /// </summary>
        [XmlElement(Type=typeof(TS), ElementName="BehovOpphortDato", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __BehovOpphortDato;
        [XmlElement(Type=typeof(CS), ElementName="BehovTolkSprak", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __BehovTolkSprak;
        /// <summary>
        /// Nullable, so "not stated" (null) can be kept apart from false.
        /// </summary>
        [XmlElement(ElementName="Synsvikt", Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool? __Synsvikt;
        /// <summary>
        /// XmlSerializer picks this up by the ShouldSerialize-plus-member-name convention;
        /// returning HasValue means a null __Synsvikt writes no element, while true or false is
        /// written.
        /// </summary>
        public bool ShouldSerialize__Synsvikt() { return __Synsvikt.HasValue; }
        /// <summary>
        /// Its name matches __Synsvikt under the serializer's Specified convention; [XmlIgnore]
        /// keeps the flag itself out of the XML.
        /// </summary>
        [XmlIgnore]
        public bool __SynsviktSpecified;
        [XmlElement(ElementName="Horselsvikt", Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool? __Horselsvikt;
        /// <summary>
        /// Same rule as for __Synsvikt: a null value writes no Horselsvikt element.
        /// </summary>
        public bool ShouldSerialize__Horselsvikt() { return __Horselsvikt.HasValue; }
        [XmlIgnore]
        public bool __HorselsviktSpecified;
        /// <summary>
        /// The person who needs an interpreter and the preferred interpreter are each a nested
        /// element of their own type; a null field is not written.
        /// </summary>
        [XmlElement(Type = typeof(PersonTolkebehov), ElementName = "PersonTolkebehov", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PersonTolkebehov __PersonTolkebehov;
        [XmlElement(Type = typeof(PreferertTolk), ElementName = "PreferertTolk", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PreferertTolk __PreferertTolk;
    }

    /// <summary>
    /// Typed wrapper over ArrayList for CV codes; only the two members below are typed, and every
    /// other inherited member still takes and returns object.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CVCollection : ArrayList
    {
        /// <summary>
        /// Adds through the base list and returns the same instance, so one expression can create,
        /// add and keep a CV; the index returned by the base Add is dropped.
        /// </summary>
        public CV Add(CV obj) { base.Add(obj); return obj; }
        /// <summary>
        /// `new` hides ArrayList's indexer only when the list is typed as CVCollection; the getter
        /// casts, so an item stored as another type through base Add(object) throws
        /// InvalidCastException here, and code holding an ArrayList reference gets the untyped
        /// indexer instead.
        /// </summary>
        public new CV this[int index] { get { return (CV)base[index]; } set { base[index] = value; } }
    }
}
