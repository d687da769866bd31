// The content classes of the requisition (Rekvisisjon 1.5/1.6) that RekvisisjonHandler and the classes beside this file
// read and write; for their uses (the fields they set and read). Element names are the field names without "__".
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.XmlClasses
{
    /// <summary>
    /// XML-serializable data classes of a requisition message; Message is the only one marked
    /// XmlRoot and the only one deriving from ConvertToTypeBase. Each class keeps its XML content
    /// in public fields whose names start with "__", and the properties marked XmlIgnore only pass
    /// through to those fields, so each value is stored once. Repeated elements are typed ArrayList
    /// subclasses, declared under XmlElement attributes whose Type names the item class, so items
    /// are written as sibling elements with no wrapper. IEnumerator members hold no XML: Inst
    /// creates its cursor lazily, while the others are plain fields that start null. The internal
    /// parent interfaces let code reach a child part through one property on any class that has it.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AdditionalIdCollection : ArrayList
    {
        /// <summary>
        /// Returns the object it stored, so a caller can append and go on filling an item in one
        /// expression, for example var id = coll.Add(new AdditionalId()); and then set fields on
        /// id. A null argument is stored as a null entry, as ArrayList allows.
        /// </summary>
        public AdditionalId Add(AdditionalId obj) { base.Add(obj); return obj; }
        /// <summary>
        /// Hides ArrayList's object indexer with a typed one. The cast throws InvalidCastException
        /// when an entry is not an AdditionalId, which can only happen if it was added through an
        /// ArrayList or IList reference. A null entry casts to null, and an index outside
        /// 0..Count-1 throws ArgumentOutOfRangeException.
        /// </summary>
        public new AdditionalId this[int index] { get { return (AdditionalId)base[index]; } set { base[index] = value; } }
        /// <summary>
        /// Hides rather than overrides: foreach over a variable typed AdditionalIdCollection gets
        /// typed items, while foreach through an ArrayList or IEnumerable reference uses
        /// ArrayList's own enumerator. The iterator does nothing until the first MoveNext and casts
        /// each item as it reaches it. Adding or removing items between MoveNext calls makes the
        /// underlying ArrayList enumerator throw InvalidOperationException. Each collection class
        /// below repeats these three members for its own item type.
        /// </summary>
        public new System.Collections.Generic.IEnumerator<AdditionalId> GetEnumerator() { foreach (AdditionalId item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// With IsNullable=false a null member produces no element at all, so an Address with only
    /// __City set serializes with a single City child. StreetAdr, PostalCode and City are plain
    /// text; Type, County, Country and CityDistr are CS values.
    /// </summary>
    [Serializable]
    public class Address
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="StreetAdr", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StreetAdr;
        [XmlElement(ElementName="PostalCode", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PostalCode;
        [XmlElement(ElementName="City", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __City;
        [XmlElement(Type=typeof(CS), ElementName="County", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __County;
        [XmlElement(Type=typeof(CS), ElementName="Country", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Country;
        [XmlElement(Type=typeof(CS), ElementName="CityDistr", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __CityDistr;
    }

    /// <summary>
    /// Typed list of CV items. HCP.__MedSpeciality holds a single CV rather than this collection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CVCollection : ArrayList
    {
        public CV Add(CV obj) { base.Add(obj); return obj; }
        public new CV this[int index] { get { return (CV)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CV> GetEnumerator() { foreach (CV item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Pairs a free-text value with a CS heading. Only the text has a pass-through property, so the
    /// heading is read and written through __Heading directly.
    /// </summary>
    [Serializable]
    public class Comment
    {
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        [XmlIgnore]
        public string TextResultValue { get { return __TextResultValue; } set { __TextResultValue = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CommentCollection : ArrayList
    {
        public Comment Add(Comment obj) { base.Add(obj); return obj; }
        public new Comment this[int index] { get { return (Comment)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Comment> GetEnumerator() { foreach (Comment item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Has no fixed schema: XmlAnyElement collects every child element of Content as a raw
    /// XmlElement when reading, and writes the array back as it is when serializing. There is no
    /// member for text nodes, so only element content is kept. A null or empty array gives an empty
    /// Content element.
    /// </summary>
    [Serializable]
    public class Content
    {
        [XmlAnyElement]
        public System.Xml.XmlElement[] Any;
    }

    /// <summary>
    /// Implements IHCPParent through Hcp, which reads and writes __Hcp, so code working through the
    /// interface changes the serialized field directly.
    /// </summary>
    [Serializable]
    public class CopyDest : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        /// <summary>
        /// Cursor over the CopyDestRole list, kept outside the XML. It starts null, and nothing in
        /// this class creates it or resets it when __CopyDestRoleCollection is replaced, unlike
        /// Inst.AdditionalIdEnumerator.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestRoleEnum;
        /// <summary>
        /// A null collection and an empty one both produce no CopyDestRole elements.
        /// </summary>
        [XmlElement(Type=typeof(CopyDestRole), ElementName="CopyDestRole", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestRoleCollection __CopyDestRoleCollection;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CopyDestCollection : ArrayList
    {
        public CopyDest Add(CopyDest obj) { base.Add(obj); return obj; }
        public new CopyDest this[int index] { get { return (CopyDest)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CopyDest> GetEnumerator() { foreach (CopyDest item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Three CS values with no pass-through properties, so callers go through the __ fields.
    /// </summary>
    [Serializable]
    public class CopyDestRole
    {
        [XmlElement(Type=typeof(CS), ElementName="ActComMethod", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ActComMethod;
        [XmlElement(Type=typeof(CS), ElementName="ReqComMethod", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ReqComMethod;
        [XmlElement(Type=typeof(CS), ElementName="MsgType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgType;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CopyDestRoleCollection : ArrayList
    {
        public CopyDestRole Add(CopyDestRole obj) { base.Add(obj); return obj; }
        public new CopyDestRole this[int index] { get { return (CopyDestRole)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CopyDestRole> GetEnumerator() { foreach (CopyDestRole item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Has the same four members as HCProf (CS Type, string Name, string Id, CS TypeId) but no
    /// properties. DeptCollection and IDeptCollectionParent hold several of them under one parent.
    /// </summary>
    [Serializable]
    public class Dept
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class DeptCollection : ArrayList
    {
        public Dept Add(Dept obj) { base.Add(obj); return obj; }
        public new Dept this[int index] { get { return (Dept)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Dept> GetEnumerator() { foreach (Dept item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Implements IHCProfParent and IInstParent through its HCProf and Inst properties. One HCP can
    /// carry both an Inst and an HCProf, since nothing here makes them exclusive. MedSpeciality is
    /// a CV, unlike the CS codes elsewhere, and has no property.
    /// </summary>
    [Serializable]
    public class HCP : IHCProfParent, IInstParent
    {
        [XmlElement(Type=typeof(CV), ElementName="MedSpeciality", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MedSpeciality;
        [XmlElement(Type=typeof(Inst), ElementName="Inst", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Inst __Inst;
        [XmlElement(Type=typeof(HCProf), ElementName="HCProf", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCProf __HCProf;
        [XmlIgnore]
        public HCProf HCProf { get { return __HCProf; } set { __HCProf = value; } }
        [XmlIgnore]
        public Inst Inst { get { return __Inst; } set { __Inst = value; } }
    }

    /// <summary>
    /// Like HCProf without the Type code: a name, an id and a CS TypeId.
    /// </summary>
    [Serializable]
    public class HCPerson
    {
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class HCPersonCollection : ArrayList
    {
        public HCPerson Add(HCPerson obj) { base.Add(obj); return obj; }
        public new HCPerson this[int index] { get { return (HCPerson)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<HCPerson> GetEnumerator() { foreach (HCPerson item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class HCProf
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
    }

    /// <summary>
    /// Internal, so only code in this assembly can use it even though public classes implement it.
    /// An implementer exposes both the collection and a cursor over it; Inst's cursor is null while
    /// its collection is null.
    /// </summary>
    internal interface IAdditionalIdCollectionParent
    {
        IEnumerator AdditionalIdEnumerator { get; }
        AdditionalIdCollection AdditionalIdCollection { get; set; }
    }

    internal interface IAddressParent
    {
        Address Address { get; set; }
    }

    internal interface ICommentCollectionParent
    {
        IEnumerator CommentEnum { get; }
        CommentCollection CommentCollection { get; set; }
    }

    internal interface IDeptCollectionParent
    {
        DeptCollection DeptCollection { get; set; }
        IEnumerator DeptEnumerator { get; }
    }

    /// <summary>
    /// Lets one routine read or fill the Hcp of a Requester, ServProvider or CopyDest without
    /// knowing which of the three it holds. All three implement it by passing straight through to
    /// their __Hcp field.
    /// </summary>
    internal interface IHCPParent
    {
        HCP Hcp { get; set; }
    }

    internal interface IHCPersonCollectionParent
    {
        HCPersonCollection HCPersonCollection { get; set; }
        IEnumerator HCPersonEnumerator { get; }
    }

    internal interface IHCProfParent
    {
        HCProf HCProf { get; set; }
    }

    internal interface IInstParent
    {
        Inst Inst { get; set; }
    }

    internal interface IPatientParent
    {
        Patient Patient { get; set; }
    }

    internal interface IRequesterParent
    {
        Requester Requester { get; set; }
    }

    internal interface IServProviderParent
    {
        ServProvider ServProvider { get; set; }
    }

    /// <summary>
    /// The collection behind this interface is a URLCollection, so its entries are URL items. The
    /// member-less TeleAddress class below is not the item type.
    /// </summary>
    internal interface ITeleAddressCollectionParent
    {
        IEnumerator TeleAddressEnumerator { get; }
        URLCollection TeleAddressCollection { get; set; }
    }

    /// <summary>
    /// Four of the five members are codes or timestamps (CS Type, TS StartDateTime, EndDateTime,
    /// OrgDate). The one nested element is a single Observation, which itself holds one Comment.
    /// Any member left null is not written.
    /// </summary>
    [Serializable]
    public class InfItem
    {
        [XmlElement(Type=typeof(Observation), ElementName="Observation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Observation __Observation;
        [XmlElement(Type=typeof(TS), ElementName="OrgDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __OrgDate;
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class InfItemCollection : ArrayList
    {
        public InfItem Add(InfItem obj) { base.Add(obj); return obj; }
        public new InfItem this[int index] { get { return (InfItem)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<InfItem> GetEnumerator() { foreach (InfItem item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The only class here whose cursor is tied to its collection. It implements
    /// IAdditionalIdCollectionParent through the AdditionalIdCollection property and the lazy
    /// AdditionalIdEnumerator.
    /// </summary>
    [Serializable]
    public class Inst : IAdditionalIdCollectionParent
    {
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        /// <summary>
        /// Cached cursor behind AdditionalIdEnumerator. Being private, it is ignored by
        /// XmlSerializer and never written.
        /// </summary>
        private IEnumerator _AdditionalIdEnumerator;
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// XmlRoot gives the serialized document a root element named Message. It derives from
    /// ConvertToTypeBase, as the root classes of the other message types do.
    /// </summary>
    [Serializable, XmlRoot(ElementName="Message", IsNullable=false)]
    public class Message : ConvertToTypeBase
    {
        [XmlElement(Type=typeof(ServReq), ElementName="ServReq", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServReq __ServReq;
        [XmlElement(ElementName="MsgId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgId;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="MsgVersion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgVersion;
        [XmlElement(ElementName="MIGversion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        [XmlElement(Type=typeof(TS), ElementName="GenDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __GenDate;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        /// <summary>
        /// Read-only; to set the version, write __MIGversion.
        /// </summary>
        [XmlIgnore]
        public string MIGversion { get { return __MIGversion; } }
    }

    /// <summary>
    /// Holds one Description string and a single Comment, not a CommentCollection, so at most one
    /// Comment element is written per Observation.
    /// </summary>
    [Serializable]
    public class Observation
    {
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(Type=typeof(Comment), ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Comment __Comment;
    }

    /// <summary>
    /// Has no pass-through properties, so callers work through the __ fields.
    /// </summary>
    [Serializable]
    public class Patient
    {
        [XmlElement(Type=typeof(CS), ElementName="BasisForHealthServices", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __BasisForHealthServices;
        [XmlElement(Type=typeof(CS), ElementName="Sex", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Sex;
        [XmlElement(Type=typeof(TS), ElementName="DateOfBirth", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DateOfBirth;
        [XmlElement(Type=typeof(TS), ElementName="DateOfDeath", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DateOfDeath;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="IdByRequester", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdByRequester;
        [XmlElement(ElementName="OffId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OffId;
        [XmlElement(Type=typeof(CS), ElementName="TypeOffId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeOffId;
        /// <summary>
        /// Cursor over __InfItemCollection that starts null. It is not created from the collection
        /// automatically or updated when the collection is replaced, so it has to be assigned
        /// before any MoveNext call.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfItemEnum;
        [XmlElement(Type=typeof(InfItem), ElementName="InfItem", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfItemCollection __InfItemCollection;
    }

    /// <summary>
    /// Same fields as Comment but a separate type, so CommentCollection and ReasonAsTextCollection
    /// cannot hold each other's items without the typed indexer throwing.
    /// </summary>
    [Serializable]
    public class ReasonAsText
    {
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ReasonAsTextCollection : ArrayList
    {
        public ReasonAsText Add(ReasonAsText obj) { base.Add(obj); return obj; }
        public new ReasonAsText this[int index] { get { return (ReasonAsText)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<ReasonAsText> GetEnumerator() { foreach (ReasonAsText item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The body is __Content, held as raw XML elements, while __FileReference is a separate plain
    /// string. Nothing in the class requires either one or prevents both.
    /// </summary>
    [Serializable]
    public class RefDoc
    {
        [XmlElement(Type=typeof(Content), ElementName="Content", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Content __Content;
        [XmlElement(ElementName="FileReference", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FileReference;
        [XmlElement(Type=typeof(CS), ElementName="Compression", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Compression;
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(ElementName="MimeType", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MimeType;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="MsgType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgType;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class RefDocCollection : ArrayList
    {
        public RefDoc Add(RefDoc obj) { base.Add(obj); return obj; }
        public new RefDoc this[int index] { get { return (RefDoc)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<RefDoc> GetEnumerator() { foreach (RefDoc item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The role here is a CS value, not the Role class declared below.
    /// </summary>
    [Serializable]
    public class Requester : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    /// <summary>
    /// V and DN are written as child elements, not attributes. Requester, ServProvider and CopyDest
    /// hold their roles as CS rather than as this type.
    /// </summary>
    [Serializable]
    public class Role
    {
        [XmlElement(ElementName="V", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __V;
        [XmlElement(ElementName="DN", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DN;
    }

    /// <summary>
    /// Declares no members, so an instance serializes as an empty element, and any child content
    /// met while reading is not kept.
    /// </summary>
    [Serializable]
    public class SampleHandling
    {
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SampleHandlingCollection : ArrayList
    {
        public SampleHandling Add(SampleHandling obj) { base.Add(obj); return obj; }
        public new SampleHandling this[int index] { get { return (SampleHandling)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<SampleHandling> GetEnumerator() { foreach (SampleHandling item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Same shape as Requester. The two share IHCPParent but no base class.
    /// </summary>
    [Serializable]
    public class ServProvider : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    /// <summary>
    /// Implements IRequesterParent and IServProviderParent through the Requester and ServProvider
    /// properties, each a direct pass-through to its __ field.
    /// </summary>
    [Serializable]
    public class ServReq : IRequesterParent, IServProviderParent
    {
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(CS), ElementName="PaymentCat", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __PaymentCat;
        [XmlElement(ElementName="ReqComment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ReqComment;
        [XmlElement(Type=typeof(CS), ElementName="Ack", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Ack;
        [XmlElement(Type=typeof(CS), ElementName="MsgDescr", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgDescr;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        /// <summary>
        /// This and the RefDoc and ReasonAsText cursors below are XmlIgnore fields that start null
        /// and are not tied to their collections. Replacing __CopyDestCollection leaves
        /// CopyDestEnumerator walking the old list. If the cursor came from the collection, adding
        /// to the list after it has started makes the next MoveNext throw
        /// InvalidOperationException.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestEnumerator;
        [XmlElement(Type=typeof(CopyDest), ElementName="CopyDest", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestCollection __CopyDestCollection;
        [XmlIgnore]
        public IEnumerator RefDocEnumerator;
        [XmlElement(Type=typeof(RefDoc), ElementName="RefDoc", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RefDocCollection __RefDocCollection;
        [XmlIgnore]
        public IEnumerator ReasonAsTextEnumerator;
        [XmlElement(Type=typeof(ReasonAsText), ElementName="ReasonAsText", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReasonAsTextCollection __ReasonAsTextCollection;
        [XmlElement(Type=typeof(Requester), ElementName="Requester", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Requester __Requester;
        [XmlElement(Type=typeof(ServProvider), ElementName="ServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServProvider __ServProvider;
        [XmlIgnore]
        public Requester Requester { get { return __Requester; } set { __Requester = value; } }
        [XmlIgnore]
        public ServProvider ServProvider { get { return __ServProvider; } set { __ServProvider = value; } }
        /// <summary>
        /// The CopyDest and RefDoc collections have no such property and are reached only through
        /// their __ fields.
        /// </summary>
        [XmlIgnore]
        public ReasonAsTextCollection ReasonAsTextCollection { get { return __ReasonAsTextCollection; } set { __ReasonAsTextCollection = value; } }
    }

    /// <summary>
    /// Typed list of SubLocation, a type from the imported namespaces. None of the classes here has
    /// a field of this type.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SubLocationCollection : ArrayList
    {
        public SubLocation Add(SubLocation obj) { base.Add(obj); return obj; }
        public new SubLocation this[int index] { get { return (SubLocation)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<SubLocation> GetEnumerator() { foreach (SubLocation item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Typed list of SubjectMeasures from the imported namespaces. Like SubLocationCollection, no
    /// field here holds one.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SubjectMeasuresCollection : ArrayList
    {
        public SubjectMeasures Add(SubjectMeasures obj) { base.Add(obj); return obj; }
        public new SubjectMeasures this[int index] { get { return (SubjectMeasures)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<SubjectMeasures> GetEnumerator() { foreach (SubjectMeasures item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class TeleAddress
    {
    }

    /// <summary>
    /// Collection type of ITeleAddressCollectionParent.TeleAddressCollection. URL comes from one of
    /// the imported namespaces.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class URLCollection : ArrayList
    {
        public URL Add(URL obj) { base.Add(obj); return obj; }
        public new URL this[int index] { get { return (URL)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<URL> GetEnumerator() { foreach (URL item in (ArrayList)this) yield return item; }
    }

}
