// XML classes of the KITH MsgHead v1.2 (2006-05-24) envelope, as MsgHeadHandler uses them and the Kith
// parent interfaces name them; element order follows the MsgHead schema.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses
{
    /// <summary>
    /// Maps the MsgHead envelope onto XmlSerializer classes, all typed into the namespace held by
    /// Declarations.SchemaVersion. Each element lives in a public field whose name starts with two
    /// underscores and which carries the XmlElement attribute, while XmlIgnore properties wrap
    /// those fields for code. Properties typed by an interface keep an object of the matching class
    /// as it is and pass any other implementation through ConvertToType. Repeated elements are List
    /// or ArrayList subclasses, written as plain sibling elements with no wrapper. IdentHolder
    /// gives Organisation, HealthcareProfessional and Patient one shared set of ident, address and
    /// telecom members, and each subclass backs them with its own fields.
    /// </summary>
    public struct Declarations
    {
        /// <summary>
        /// Used inside attribute arguments, so it has to stay a compile-time constant; changing its
        /// value moves every class here into another namespace, and a MsgHead root in the old
        /// namespace would no longer match.
        /// </summary>
        public const string SchemaVersion = "http://www.kith.no/xmlstds/msghead/2006-05-24";
    }

    /// <summary>
    /// The only class here with XmlRoot, so it is the type to hand to XmlSerializer for a whole
    /// envelope; a document whose root is not MsgHead in this namespace fails to deserialize.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    [XmlRoot(ElementName = "MsgHead", Namespace = Declarations.SchemaVersion, IsNullable = false)]
    public class MsgHead : ConvertToTypeBase
    {
        /// <summary>
        /// A null field is left out of the output, as with every reference-typed element here,
        /// because IsNullable is false and no xsi:nil is written.
        /// </summary>
        [XmlElement(ElementName = "MsgInfo", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public MsgInfo __MsgInfo;
        /// <summary>
        /// XmlElement on a collection field writes each Document as a direct child of MsgHead with
        /// no wrapper element; the Type argument tells the serializer what each item is.
        /// </summary>
        [XmlElement(Type = typeof(Document), ElementName = "Document", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DocumentCollection __DocumentCollection;
        /// <summary>
        /// Written as sibling PatientReport elements, in the same flattened form as the documents
        /// above.
        /// </summary>
        [XmlElement(Type = typeof(PatientReport), ElementName = "PatientReport", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public PatientReportCollection __PatientReportCollection;
        /// <summary>
        /// The only field placed in the XML digital signature namespace instead of SchemaVersion;
        /// unlike the others, it has no Form argument.
        /// </summary>
        [XmlElement(ElementName = "Signature", Namespace = "http://www.w3.org/2000/09/xmldsig#", IsNullable = false)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Signature __Signature;

        // The xsd-style members 056's exemption-card query (NavEgenandelHandler) builds its envelope with.
        [XmlIgnore] public MsgInfo MsgInfo { get { return __MsgInfo; } set { __MsgInfo = value; } }
        /// <summary>The documents of the message (its Document elements).</summary>
        [XmlIgnore]
        public object[] Items
        {
            // ToArray returns a new array on each get, so replacing an entry in that array leaves
            // the message unchanged, while editing a Document it holds does change the message.
            get { return __DocumentCollection == null ? null : __DocumentCollection.ToArray(); }
            // Null removes the collection. Any other array replaces it with a fresh collection,
            // and the foreach casts each item to Document, so a non-Document item throws
            // InvalidCastException. For example, setting two Documents gives two Document
            // elements, and setting an empty array gives an empty collection and no Document
            // elements.
            set { __DocumentCollection = value == null ? null : new DocumentCollection(); if (value != null) foreach (Document d in value) __DocumentCollection.Add(d); }
        }
    }

    /// <summary>
    /// Holds the message metadata and the addressing; it meets IPatientParent through its Patient
    /// property and CreatePatient.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class MsgInfo : IPatientParent
    {
        /// <summary>
        /// The message type code; the CS and CV values in this file come from the Kith classes
        /// imported above.
        /// </summary>
        [XmlElement(ElementName = "Type", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName = "MIGversion", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        /// <summary>
        /// A value type with no Specified partner, so GenDate is always written, and a MsgInfo
        /// built without setting it carries the DateTime default value. The dateTime data type
        /// keeps the time part.
        /// </summary>
        [XmlElement(ElementName = "GenDate", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "dateTime")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __GenDate;
        /// <summary>
        /// A plain string; nothing in this class generates or checks it, so whoever builds the
        /// MsgInfo must set it.
        /// </summary>
        [XmlElement(ElementName = "MsgId", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgId;
        /// <summary>
        /// ProcessingStatus, RequestedPriority and Ack are coded values that are left out when
        /// null.
        /// </summary>
        [XmlElement(ElementName = "ProcessingStatus", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ProcessingStatus;
        [XmlElement(ElementName = "RequestedPriority", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __RequestedPriority;
        [XmlElement(ElementName = "Ack", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Ack;
        /// <summary>
        /// RefToParent and RefToConversation sit inside this one element rather than directly in
        /// MsgInfo.
        /// </summary>
        [XmlElement(ElementName = "ConversationRef", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public ConversationRef __ConversationRef;
        /// <summary>
        /// Sender and Receiver are separate classes with the same content, so each is a single
        /// element with its own type.
        /// </summary>
        [XmlElement(ElementName = "Sender", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Sender __Sender;
        [XmlElement(ElementName = "Receiver", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Receiver __Receiver;
        /// <summary>
        /// Repeated OtherReceiver elements with no wrapper, written in the order of the list.
        /// </summary>
        [XmlElement(Type = typeof(OtherReceiver), ElementName = "OtherReceiver", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public OtherReceiverCollection __OtherReceiverCollection;
        /// <summary>
        /// The person the message concerns, serialized with the Patient class that OtherReceiver
        /// also uses.
        /// </summary>
        [XmlElement(ElementName = "Patient", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;

        [XmlIgnore]
        public DateTime GenDate { get { return __GenDate; } set { __GenDate = value; } }
        [XmlIgnore] public string MsgId { get { return __MsgId; } set { __MsgId = value; } }
        [XmlIgnore] public Sender Sender { get { return __Sender; } set { __Sender = value; } }
        [XmlIgnore] public Receiver Receiver { get { return __Receiver; } set { __Receiver = value; } }
        /// <summary>
        /// A Patient or null is stored as given, and any other IPerson goes through
        /// ConvertToType&lt;Patient&gt;() before the result is stored, so callers may hand in their
        /// own person type.
        /// </summary>
        [XmlIgnore]
        public IPerson Patient { get { return __Patient; } set { __Patient = value == null || value is Patient ? (Patient)value : value.ConvertToType<Patient>(); } }
        /// <summary>
        /// Returns a new Patient without attaching it; the caller fills it in and assigns it
        /// through Patient.
        /// </summary>
        public IPerson CreatePatient() { return new Patient(); }
    }

    /// <summary>
    /// Written only when MsgInfo has a ConversationRef; both of its strings are omitted when null.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class ConversationRef
    {
        [XmlElement(ElementName = "RefToParent", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RefToParent;
        [XmlElement(ElementName = "RefToConversation", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RefToConversation;
    }

    /// <summary>Sender and Receiver: a communication method and the sending/receiving organisation.</summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public abstract class OrganisationHolder : IOrganisationParent, IComMethodParent
    {
        /// <summary>
        /// The communication method, typed with the Kith CS class to match IComMethodParent.
        /// </summary>
        [XmlElement(ElementName = "ComMethod", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ComMethod;
        [XmlElement(ElementName = "Organisation", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Organisation __Organisation;

        [XmlIgnore] public CS ComMethod { get { return __ComMethod; } set { __ComMethod = value; } }
        [XmlIgnore] public Organisation Organisation { get { return __Organisation; } set { __Organisation = value; } }
        /// <summary>
        /// NextOrganisation, Organisation and OrganisationChild all read and write the one
        /// __Organisation field, so setting any of them replaces what the others return.
        /// </summary>
        [XmlIgnore]
        public Organisation NextOrganisation { get { return __Organisation; } set { __Organisation = value; } }
        /// <summary>
        /// A foreign IOrganisation is passed through ConvertToType&lt;Organisation&gt;() before it
        /// is stored; an Organisation or null is kept as given.
        /// </summary>
        [XmlIgnore]
        public IOrganisation OrganisationChild { get { return __Organisation; } set { __Organisation = value == null || value is Organisation ? (Organisation)value : value.ConvertToType<Organisation>(); } }
        /// <summary>
        /// Returns the new Organisation detached; it becomes part of the holder only once it is
        /// assigned.
        /// </summary>
        public IOrganisation CreateOrganisation() { return new Organisation(); }
    }

    /// <summary>
    /// An empty subclass that gives the Sender element its own type over the shared
    /// OrganisationHolder content.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Sender : OrganisationHolder { }

    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Receiver : OrganisationHolder { }

    /// <summary>Another receiver: an organisation, a patient, a person or a healthcare professional, with its role.</summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class OtherReceiver : IOrganisationParent, IPatientParent, IPersonParent, IHealthcareProfessionalParent
    {
        /// <summary>
        /// The role of this receiver; the four child fields after it may each be set, and any that
        /// are null are omitted.
        /// </summary>
        [XmlElement(ElementName = "RoleReceiver", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __RoleReceiver;
        [XmlElement(ElementName = "Organisation", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Organisation __Organisation;
        [XmlElement(ElementName = "Patient", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;
        /// <summary>
        /// The Person element uses the Patient class, so a person and a patient carry the same
        /// names, date of birth, idents, address and telecoms.
        /// </summary>
        [XmlElement(ElementName = "Person", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Person;
        [XmlElement(ElementName = "HealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public HealthcareProfessional __HealthcareProfessional;

        [XmlIgnore]
        public Organisation NextOrganisation { get { return __Organisation; } set { __Organisation = value; } }
        [XmlIgnore]
        public IOrganisation OrganisationChild { get { return __Organisation; } set { __Organisation = value == null || value is Organisation ? (Organisation)value : value.ConvertToType<Organisation>(); } }
        public IOrganisation CreateOrganisation() { return new Organisation(); }
        /// <summary>
        /// Same conversion rule as OrganisationChild, here toward Patient.
        /// </summary>
        [XmlIgnore]
        public IPerson Patient { get { return __Patient; } set { __Patient = value == null || value is Patient ? (Patient)value : value.ConvertToType<Patient>(); } }
        public IPerson CreatePatient() { return new Patient(); }
        /// <summary>
        /// Accepts any IPerson and stores a Patient, converting through
        /// ConvertToType&lt;Patient&gt;() when the value is neither null nor a Patient;
        /// CreatePerson likewise returns a new Patient.
        /// </summary>
        [XmlIgnore]
        public IPerson Person { get { return __Person; } set { __Person = value == null || value is Patient ? (Patient)value : value.ConvertToType<Patient>(); } }
        public IPerson CreatePerson() { return new Patient(); }
        /// <summary>
        /// Converted to HealthcareProfessional unless it already is one or is null.
        /// </summary>
        [XmlIgnore]
        public IHealthcareProfessional HealthcareProfessional { get { return __HealthcareProfessional; } set { __HealthcareProfessional = value == null || value is HealthcareProfessional ? (HealthcareProfessional)value : value.ConvertToType<HealthcareProfessional>(); } }
        public IHealthcareProfessional CreateHealthcareProfessional() { return new HealthcareProfessional(); }
    }

    /// <summary>
    /// A List subclass, so the serializer knows the item type of the repeated OtherReceiver
    /// elements.
    /// </summary>
    [Serializable]
    public class OtherReceiverCollection : List<OtherReceiver> { }

    /// <summary>Idents, address and telecom shared by organisations, professionals and patients.</summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public abstract class IdentHolder : ConvertToTypeBase, IIdentCollectionParent, IAddressParent, ITeleComCollectionParent
    {
        /// <summary>
        /// Enumerator state handed by ref to CollectionHelper.GetEnumerator; the IdentCollection
        /// setter clears it after the list is replaced.
        /// </summary>
        private IEnumerator _identEnum;
        private IEnumerator _teleComEnum;

        /// <summary>
        /// Each subclass maps these three abstract properties onto its own XmlElement fields, which
        /// keeps that subclass's element order; the shared members below work only through them.
        /// </summary>
        [XmlIgnore]
        public abstract IdentCollection Idents { get; set; }
        [XmlIgnore]
        public abstract Address AddressElement { get; set; }
        [XmlIgnore]
        public abstract TeleComCollection TeleComs { get; set; }

        [XmlIgnore]
        public ArrayList IdentCollection
        {
            // IdentCollection derives from ArrayList, so the getter hands back the live
            // collection, and changes made through it change the message.
            get { return Idents; }
            // CollectionHelper.Copy gets the current collection by ref and may swap it, so the
            // result is written back through Idents before the cached enumerator is dropped.
            set { var c = Idents; CollectionHelper.Copy(value, ref c); Idents = c; _identEnum = null; }
        }
        /// <summary>
        /// The enumerator comes from CollectionHelper, with _identEnum passed by ref.
        /// </summary>
        [XmlIgnore]
        public IEnumerator IdentEnumerator { get { return CollectionHelper.GetEnumerator(Idents, ref _identEnum); } }
        /// <summary>
        /// Returns a new Ident without adding it to Idents.
        /// </summary>
        public IIdent CreateIdent() { return new Ident(); }

        /// <summary>
        /// Reads and writes the subclass's Address field through AddressElement; a foreign IAddress
        /// is converted to Address first.
        /// </summary>
        [XmlIgnore]
        public IAddress Address { get { return AddressElement; } set { AddressElement = value == null || value is Address ? (Address)value : value.ConvertToType<Address>(); } }
        public IAddress CreateAddress() { return new Address(); }

        [XmlIgnore]
        public ArrayList TeleComCollection
        {
            get { return TeleComs; }
            // Same copy and write-back as the IdentCollection setter, clearing _teleComEnum
            // instead.
            set { var c = TeleComs; CollectionHelper.Copy(value, ref c); TeleComs = c; _teleComEnum = null; }
        }
        [XmlIgnore]
        public IEnumerator TeleComEnumerator { get { return CollectionHelper.GetEnumerator(TeleComs, ref _teleComEnum); } }
        public ITeleCom CreateTeleCom() { return new TeleCom(); }

        // The idents and telecoms as arrays (056's exemption-card query sets them so).
        [XmlIgnore]
        public Ident[] Ident
        {
            // Cast<Ident>() throws InvalidCastException when Idents holds anything else, since the
            // ArrayList accepts any object; each get builds a new array.
            get { return Idents == null ? null : Idents.Cast<Ident>().ToArray(); }
            // Always stores a new IdentCollection, so null gives an empty collection rather than
            // null. For example, setting an array of two Idents replaces all earlier idents with
            // those two.
            set { var c = new IdentCollection(); if (value != null) c.AddRange(value); Idents = c; }
        }
        [XmlIgnore]
        public TeleCom[] TeleCom
        {
            // Same casting rule as Ident, here for TeleCom items.
            get { return TeleComs == null ? null : TeleComs.Cast<TeleCom>().ToArray(); }
            // Null here also leaves an empty TeleComCollection rather than null.
            set { var c = new TeleComCollection(); if (value != null) c.AddRange(value); TeleComs = c; }
        }
    }

    /// <summary>
    /// Can nest an Organisation and a HealthcareProfessional, so an organisation tree of any depth
    /// serializes as nested Organisation elements.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Organisation : IdentHolder, IOrganisation, IOrganisationParent, IHealthcareProfessionalParent
    {
        [XmlElement(ElementName = "OrganisationName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OrganisationName;
        [XmlElement(ElementName = "TypeOrganisation", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeOrganisation;
        /// <summary>
        /// ArrayList is untyped, so the Type argument tells the serializer to write and read each
        /// item as an Ident element; an item of another type cannot be serialized.
        /// </summary>
        [XmlElement(Type = typeof(Ident), ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        [XmlElement(ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(Type = typeof(TeleCom), ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;
        /// <summary>
        /// A sub-organisation of the same class, reached through OrganisationChild.
        /// </summary>
        [XmlElement(ElementName = "Organisation", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Organisation __Organisation;
        [XmlElement(ElementName = "HealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public HealthcareProfessional __HealthcareProfessional;

        /// <summary>
        /// These overrides bind IdentHolder's members to this class's fields, so the Ident, Address
        /// and TeleCom elements come after TypeOrganisation in the output.
        /// </summary>
        [XmlIgnore] public override IdentCollection Idents { get { return __IdentCollection; } set { __IdentCollection = value; } }
        [XmlIgnore] public override Address AddressElement { get { return __Address; } set { __Address = value; } }
        [XmlIgnore] public override TeleComCollection TeleComs { get { return __TeleComCollection; } set { __TeleComCollection = value; } }
        [XmlIgnore] public string OrganisationName { get { return __OrganisationName; } set { __OrganisationName = value; } }
        [XmlIgnore] public CV TypeOrganisation { get { return __TypeOrganisation; } set { __TypeOrganisation = value; } }
        [XmlIgnore]
        public IOrganisation OrganisationChild { get { return __Organisation; } set { __Organisation = value == null || value is Organisation ? (Organisation)value : value.ConvertToType<Organisation>(); } }
        public IOrganisation CreateOrganisation() { return new Organisation(); }
        [XmlIgnore]
        public IHealthcareProfessional HealthcareProfessional { get { return __HealthcareProfessional; } set { __HealthcareProfessional = value == null || value is HealthcareProfessional ? (HealthcareProfessional)value : value.ConvertToType<HealthcareProfessional>(); } }
        public IHealthcareProfessional CreateHealthcareProfessional() { return new HealthcareProfessional(); }
    }

    /// <summary>
    /// Carries the same person fields as Patient plus a professional type and a role to the
    /// patient, along with its own idents, address and telecoms.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class HealthcareProfessional : IdentHolder, IHealthcareProfessional
    {
        [XmlElement(ElementName = "TypeHealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeHealthcareProfessional;
        [XmlElement(ElementName = "RoleToPatient", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __RoleToPatient;
        [XmlElement(ElementName = "FamilyName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FamilyName;
        [XmlElement(ElementName = "MiddleName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MiddleName;
        [XmlElement(ElementName = "GivenName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __GivenName;
        /// <summary>
        /// The date data type writes only the calendar date, so any time part is lost on a round
        /// trip.
        /// </summary>
        [XmlElement(ElementName = "DateOfBirth", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __DateOfBirth;
        /// <summary>
        /// Follows the XmlSerializer Specified pattern for __DateOfBirth: the date is written only
        /// when this is true, and it is set to true when a DateOfBirth element is read.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __DateOfBirthSpecified;
        [XmlElement(ElementName = "Sex", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Sex;
        [XmlElement(ElementName = "Nationality", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Nationality;
        [XmlElement(Type = typeof(Ident), ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        [XmlElement(ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(Type = typeof(TeleCom), ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;

        [XmlIgnore] public override IdentCollection Idents { get { return __IdentCollection; } set { __IdentCollection = value; } }
        [XmlIgnore] public override Address AddressElement { get { return __Address; } set { __Address = value; } }
        [XmlIgnore] public override TeleComCollection TeleComs { get { return __TeleComCollection; } set { __TeleComCollection = value; } }
        [XmlIgnore] public CS TypeHealthcareProfessional { get { return __TypeHealthcareProfessional; } set { __TypeHealthcareProfessional = value; } }
        [XmlIgnore] public CV RoleToPatient { get { return __RoleToPatient; } set { __RoleToPatient = value; } }
        [XmlIgnore] public string FamilyName { get { return __FamilyName; } set { __FamilyName = value; } }
        [XmlIgnore] public string MiddleName { get { return __MiddleName; } set { __MiddleName = value; } }
        [XmlIgnore] public string GivenName { get { return __GivenName; } set { __GivenName = value; } }
        /// <summary>
        /// Setting this to true without a date writes the DateTime default as the date of birth.
        /// </summary>
        [XmlIgnore] public bool DateOfBirthSpecified { get { return __DateOfBirthSpecified; } set { __DateOfBirthSpecified = value; } }
        [XmlIgnore]
        public DateTime? DateOfBirth
        {
            // Null unless the Specified flag is set, so an unset date never shows up as the
            // DateTime default.
            get { return __DateOfBirthSpecified ? __DateOfBirth : null; }
            // A value sets both the flag and the date; null clears the flag and resets the stored
            // date to its default.
            set { __DateOfBirthSpecified = value.HasValue; __DateOfBirth = value ?? default(DateTime); }
        }
        [XmlIgnore] public CS Sex { get { return __Sex; } set { __Sex = value; } }
        [XmlIgnore] public CS Nationality { get { return __Nationality; } set { __Nationality = value; } }
    }

    /// <summary>
    /// Used for both the Patient and the Person elements; its DateOfBirth and Specified pair work
    /// as in HealthcareProfessional.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Patient : IdentHolder, IPerson
    {
        [XmlElement(ElementName = "FamilyName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FamilyName;
        [XmlElement(ElementName = "MiddleName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MiddleName;
        [XmlElement(ElementName = "GivenName", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __GivenName;
        [XmlElement(ElementName = "DateOfBirth", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "date")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __DateOfBirth;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __DateOfBirthSpecified;
        [XmlElement(ElementName = "Sex", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Sex;
        [XmlElement(ElementName = "Nationality", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Nationality;
        [XmlElement(Type = typeof(Ident), ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        [XmlElement(ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(Type = typeof(TeleCom), ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;

        [XmlIgnore] public override IdentCollection Idents { get { return __IdentCollection; } set { __IdentCollection = value; } }
        [XmlIgnore] public override Address AddressElement { get { return __Address; } set { __Address = value; } }
        [XmlIgnore] public override TeleComCollection TeleComs { get { return __TeleComCollection; } set { __TeleComCollection = value; } }
        [XmlIgnore] public string FamilyName { get { return __FamilyName; } set { __FamilyName = value; } }
        [XmlIgnore] public string MiddleName { get { return __MiddleName; } set { __MiddleName = value; } }
        [XmlIgnore] public string GivenName { get { return __GivenName; } set { __GivenName = value; } }
        [XmlIgnore] public bool DateOfBirthSpecified { get { return __DateOfBirthSpecified; } set { __DateOfBirthSpecified = value; } }
        [XmlIgnore]
        public DateTime? DateOfBirth
        {
            // Same Specified-based rule as in HealthcareProfessional: the date is returned only
            // when the flag is set.
            get { return __DateOfBirthSpecified ? __DateOfBirth : null; }
            set { __DateOfBirthSpecified = value.HasValue; __DateOfBirth = value ?? default(DateTime); }
        }
        [XmlIgnore] public CS Sex { get { return __Sex; } set { __Sex = value; } }
        [XmlIgnore] public CS Nationality { get { return __Nationality; } set { __Nationality = value; } }
    }

    /// <summary>
    /// An identifier value with its type code; Organisation, HealthcareProfessional and Patient
    /// hold these in an IdentCollection.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Ident : IIdent
    {
        [XmlElement(ElementName = "Id", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(ElementName = "TypeId", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeId;

        [XmlIgnore] public string Id { get { return __Id; } set { __Id = value; } }
        [XmlIgnore] public CV TypeId { get { return __TypeId; } set { __TypeId = value; } }
    }

    /// <summary>
    /// An ArrayList with a typed indexer that hides the base one: reading through this type casts
    /// to Ident and throws on anything else, but Add and the base indexer accept any object.
    /// </summary>
    [Serializable]
    public class IdentCollection : ArrayList
    {
        public new Ident this[int index] { get { return (Ident)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// The address of an organisation, professional or patient; each of its elements is omitted
    /// when null.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Address : ConvertToTypeBase, IAddress
    {
        [XmlElement(ElementName = "Type", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName = "StreetAdr", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StreetAdr;
        [XmlElement(ElementName = "PostalCode", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PostalCode;
        [XmlElement(ElementName = "City", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __City;
        [XmlElement(ElementName = "Postbox", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Postbox;
        [XmlElement(ElementName = "County", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __County;
        [XmlElement(ElementName = "Country", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Country;

        [XmlIgnore] public CS Type { get { return __Type; } set { __Type = value; } }
        [XmlIgnore] public string StreetAdr { get { return __StreetAdr; } set { __StreetAdr = value; } }
        [XmlIgnore] public string PostalCode { get { return __PostalCode; } set { __PostalCode = value; } }
        [XmlIgnore] public string City { get { return __City; } set { __City = value; } }
        [XmlIgnore] public string Postbox { get { return __Postbox; } set { __Postbox = value; } }
        [XmlIgnore] public CS County { get { return __County; } set { __County = value; } }
        [XmlIgnore] public CS Country { get { return __Country; } set { __Country = value; } }
    }

    /// <summary>
    /// A telecom entry; TeleAddress is stored as URL, and a foreign IUrl is converted through
    /// ConvertToType&lt;URL&gt;().
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class TeleCom : ITeleCom
    {
        [XmlElement(ElementName = "TypeTelecom", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeTelecom;
        [XmlElement(ElementName = "TeleAddress", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public URL __TeleAddress;

        [XmlIgnore] public CS TypeTelecom { get { return __TypeTelecom; } set { __TypeTelecom = value; } }
        [XmlIgnore]
        public IUrl TeleAddress { get { return __TeleAddress; } set { __TeleAddress = value == null || value is URL ? (URL)value : value.ConvertToType<URL>(); } }
        /// <summary>
        /// Returns a new URL that is not yet set as TeleAddress.
        /// </summary>
        public IUrl CreateUrl() { return new URL(); }
    }

    /// <summary>
    /// Hides the base indexer in the same way as IdentCollection, casting to TeleCom.
    /// </summary>
    [Serializable]
    public class TeleComCollection : ArrayList
    {
        public new TeleCom this[int index] { get { return (TeleCom)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// One document of the envelope; its payload sits in RefDoc, and FromDate and ToDate are TS
    /// values that are left out when null.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Document
    {
        [XmlElement(ElementName = "DocumentConnection", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __DocumentConnection;
        [XmlElement(ElementName = "ContentType", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ContentType;
        [XmlElement(ElementName = "ContentDescription", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ContentDescription;
        [XmlElement(ElementName = "ContentCategory", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ContentCategory;
        [XmlElement(ElementName = "Consent", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Consent;
        [XmlElement(ElementName = "Annotation", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Annotation;
        [XmlElement(ElementName = "FromDate", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __FromDate;
        [XmlElement(ElementName = "ToDate", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ToDate;
        [XmlElement(ElementName = "OidRef", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OidRef;
        [XmlElement(ElementName = "EnquiryRefId", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __EnquiryRefId;
        /// <summary>
        /// The document's single RefDoc element; it is omitted when null.
        /// </summary>
        [XmlElement(ElementName = "RefDoc", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public RefDoc __RefDoc;

        [XmlIgnore] public RefDoc RefDoc { get { return __RefDoc; } set { __RefDoc = value; } }
    }

    /// <summary>
    /// A List subclass so that Document items are typed; MsgHead and PatientReport both write it as
    /// repeated Document elements.
    /// </summary>
    [Serializable]
    public class DocumentCollection : List<Document> { }

    /// <summary>
    /// Content holds an inline payload and FileReference a reference by URI; each is omitted when
    /// null.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class RefDoc
    {
        [XmlElement(ElementName = "IssueDate", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(ElementName = "MsgType", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgType;
        [XmlElement(ElementName = "Id", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(ElementName = "MimeType", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MimeType;
        [XmlElement(ElementName = "Description", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(ElementName = "Compression", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Compression;
        [XmlElement(ElementName = "Content", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Content __Content;
        [XmlElement(ElementName = "FileReference", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "anyURI")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FileReference;

        // The xsd-style members 056's exemption-card query sets (Item: the content as text).
        [XmlIgnore] public TS IssueDate { get { return __IssueDate; } set { __IssueDate = value; } }
        [XmlIgnore] public CS MsgType { get { return __MsgType; } set { __MsgType = value; } }
        [XmlIgnore] public string Id { get { return __Id; } set { __Id = value; } }
        [XmlIgnore] public string Description { get { return __Description; } set { __Description = value; } }
        [XmlIgnore]
        public object Item
        {
            // Returns only Content.Text, so content given as elements in Content.Any reads as null
            // here unless text is also present.
            get { return __Content == null ? null : __Content.Text; }
            // Any object is stored as its ToString() text in a new Content, which replaces any
            // element content; null removes Content. For example, setting a string stores that
            // string as the element's text.
            set { __Content = value == null ? null : new Content { Text = value.ToString() }; }
        }
    }

    /// <summary>The payload: any XML element of another namespace.</summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Content
    {
        /// <summary>
        /// XmlAnyElement collects every child element of Content on reading and writes them back as
        /// they are, whatever their namespace.
        /// </summary>
        [XmlAnyElement]
        public XmlElement[] Any;
        /// <summary>Content given as text (RefDoc.Item).</summary>
        [XmlText]
        public string Text;
    }

    /// <summary>
    /// A report holding a case number and its own Document elements, in the same flattened form as
    /// MsgHead's documents.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class PatientReport
    {
        [XmlElement(ElementName = "DocumentConnection", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __DocumentConnection;
        [XmlElement(ElementName = "CaseNo", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __CaseNo;
        [XmlElement(Type = typeof(Document), ElementName = "Document", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DocumentCollection __DocumentCollection;
    }

    /// <summary>
    /// A List subclass that gives the repeated PatientReport elements their item type.
    /// </summary>
    [Serializable]
    public class PatientReportCollection : List<PatientReport> { }
}
