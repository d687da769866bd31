// The content classes of the referral 1.1 (Henvisning 2012-02-15) that Henvisning11Handler reads and writes; for the
// handler's uses (the fields it sets and reads, the parent interfaces beside them). Element names are the field names
// without "__".
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
// ParorendeForesatt, AssistertKommunikasjon, CVCollection and their parent interfaces stand in Pomelding_v15.XmlClasses,
// where the Henvisning11Handler takes them from (PoKomponentHenvisning.cs).
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
    /// <summary>
    /// Item of the AdditionalId lists held by Dept, HCPerson and Inst. Every XmlElement in this
    /// file has IsNullable=false, so a null field is left out of the output instead of being
    /// written as an xsi:nil element.
    /// </summary>
    [Serializable]
    public class AdditionalId
    {
        /// <summary>
        /// Form=Qualified with no Namespace places the element in whatever namespace the
        /// XmlSerializer was created with, not a fixed one. The same holds for every element in
        /// this file, which is why one set of classes can be written under more than one namespace.
        /// </summary>
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
    }

    /// <summary>
    /// Typed list over ArrayList: Add and the indexer take and return AdditionalId. The
    /// object-typed ArrayList members can still be reached through a base reference, and the
    /// getter's cast then throws InvalidCastException for anything else stored that way.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AdditionalIdCollection : ArrayList
    {
        /// <summary>
        /// Returns its argument, so a caller can add an item and keep filling it in one expression,
        /// for example list.Add(new AdditionalId()).__Id = "x".
        /// </summary>
        public AdditionalId Add(AdditionalId obj) { base.Add(obj); return obj; }
        public new AdditionalId this[int index] { get { return (AdditionalId)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Address of a Patient, with optional coded and text parts and a repeated TeleAddress element.
    /// </summary>
    [Serializable]
    public class Address : ITeleAddressCollectionParent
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
        /// <summary>
        /// A collection field marked with XmlElement writes its items as repeated
        /// &lt;TeleAddress&gt; siblings with no wrapping element. Type tells the serializer that
        /// each item is a URL, and a null list writes nothing.
        /// </summary>
        [XmlElement(Type=typeof(URL), ElementName="TeleAddress", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public URLCollection __TeleAddressCollection;
        /// <summary>
        /// XmlIgnore stops the serializer from also writing this property as a second element
        /// holding the same list; the property only gives access without the __ prefix.
        /// </summary>
        [XmlIgnore]
        public URLCollection TeleAddressCollection { get { return __TeleAddressCollection; } set { __TeleAddressCollection = value; } }
        /// <summary>
        /// Cache behind TeleAddressEnumerator; nothing resets it.
        /// </summary>
        private IEnumerator _TeleAddressEnumerator;
        /// <summary>
        /// Created on first read and reused afterwards, so every caller shares one cursor that each
        /// MoveNext advances; it is null while the list is null. Setting TeleAddressCollection does
        /// not clear the cache, so the enumerator stays on the list it was made from. An ArrayList
        /// enumerator throws InvalidOperationException on MoveNext once that list has been changed.
        /// </summary>
        [XmlIgnore]
        public IEnumerator TeleAddressEnumerator { get { if (__TeleAddressCollection == null) return null; return _TeleAddressEnumerator ?? (_TeleAddressEnumerator = __TeleAddressCollection.GetEnumerator()); } }
    }


    /// <summary>
    /// Typed wrapper built like AdditionalIdCollection. Patient's own AssistertKommunikasjon field
    /// is declared as a plain ArrayList, not as this type.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AssistertKommunikasjonCollection : ArrayList
    {
        public AssistertKommunikasjon Add(AssistertKommunikasjon obj) { base.Add(obj); return obj; }
        public new AssistertKommunikasjon this[int index] { get { return (AssistertKommunikasjon)base[index]; } set { base[index] = value; } }
    }


    /// <summary>
    /// Held by ResultItem; it has an Id code and a repeated Spec element.
    /// </summary>
    [Serializable]
    public class ClinInv
    {
        [XmlElement(Type=typeof(CV), ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Id;
        /// <summary>
        /// Public field that the serializer skips. Unlike the cached enumerator properties
        /// elsewhere in this file, it is not tied to __SpecCollection and stays null until a caller
        /// assigns it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator SpecEnum;
        /// <summary>
        /// Spec has no members, so each &lt;Spec&gt; read back keeps none of its content, and
        /// writing produces empty &lt;Spec/&gt; elements.
        /// </summary>
        [XmlElement(Type=typeof(Spec), ElementName="Spec", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SpecCollection __SpecCollection;
    }

    /// <summary>
    /// With no members, XmlSerializer skips any attributes and children of a &lt;CodedComment&gt;
    /// when reading, reporting them through its unknown-node events. Writing produces an empty
    /// element.
    /// </summary>
    [Serializable]
    public class CodedComment
    {
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CodedCommentCollection : ArrayList
    {
        public CodedComment Add(CodedComment obj) { base.Add(obj); return obj; }
        public new CodedComment this[int index] { get { return (CodedComment)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// A text value with an optional Heading and a repeated CodedComment. ReasonAsText has the same
    /// first two elements.
    /// </summary>
    [Serializable]
    public class Comment
    {
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        /// <summary>
        /// Plain field kept out of the XML. Unlike the lazy enumerator properties in Address or
        /// Dept, it has no link to __CodedCommentCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CodedCommentEnumerator;
        [XmlElement(Type=typeof(CodedComment), ElementName="CodedComment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CodedCommentCollection __CodedCommentCollection;
        /// <summary>
        /// XmlIgnore prevents a duplicate element for the same list.
        /// </summary>
        [XmlIgnore]
        public CodedCommentCollection CodedCommentCollection { get { return __CodedCommentCollection; } set { __CodedCommentCollection = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CommentCollection : ArrayList
    {
        public Comment Add(Comment obj) { base.Add(obj); return obj; }
        public new Comment this[int index] { get { return (Comment)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// A ConsentStatus code, an optional date and a free-text Merknad.
    /// </summary>
    [Serializable]
    public class Consent
    {
        [XmlElement(Type=typeof(CV), ElementName="ConsentStatus", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ConsentStatus;
        /// <summary>
        /// Nullable, so an absent date stays distinct from a real one. Whether the element is
        /// written is decided by ShouldSerialize__ConsentDate below.
        /// </summary>
        [XmlElement(ElementName="ConsentDate", Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public System.DateTime? __ConsentDate;
        /// <summary>
        /// XmlSerializer calls ShouldSerialize&lt;member&gt; before writing that member. Returning
        /// HasValue leaves &lt;ConsentDate&gt; out when the value is null, instead of writing it
        /// empty.
        /// </summary>
        public bool ShouldSerialize__ConsentDate() { return __ConsentDate.HasValue; }
        [XmlElement(ElementName="Merknad", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Named after XmlSerializer's &lt;member&gt;Specified pattern for __ConsentDate, a name
        /// the serializer recognizes. XmlIgnore keeps the flag itself out of the XML.
        /// </summary>
        [XmlIgnore]
        public bool __ConsentDateSpecified;
    }

    /// <summary>
    /// XmlAnyElement gathers every child element of &lt;Content&gt;, because no other member claims
    /// any. On writing, those XmlElement nodes are put back out as they are, so any document shape
    /// can be carried inside a RefDoc.
    /// </summary>
    [Serializable]
    public class Content
    {
        [XmlAnyElement]
        public System.Xml.XmlElement[] Any;
    }

    /// <summary>
    /// Entry of ServReq's CopyDest list: a Role code, a repeated CopyDestRole and one Hcp element.
    /// </summary>
    [Serializable]
    public class CopyDest : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        /// <summary>
        /// Plain field outside the XML, not bound to __CopyDestRoleCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestRoleEnum;
        [XmlElement(Type=typeof(CopyDestRole), ElementName="CopyDestRole", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestRoleCollection __CopyDestRoleCollection;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        /// <summary>
        /// Exposes __Hcp without the prefix; XmlIgnore prevents a second &lt;Hcp&gt; element.
        /// </summary>
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CopyDestCollection : ArrayList
    {
        public CopyDest Add(CopyDest obj) { base.Add(obj); return obj; }
        public new CopyDest this[int index] { get { return (CopyDest)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Item of CopyDest's CopyDestRole list, made of three optional coded elements.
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

    /// <summary>
    /// Typed list built like AdditionalIdCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CopyDestRoleCollection : ArrayList
    {
        public CopyDestRole Add(CopyDestRole obj) { base.Add(obj); return obj; }
        public new CopyDestRole this[int index] { get { return (CopyDestRole)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Wraps a single DateResultValue and is held by ResultItem, next to NumResult and TextResult.
    /// </summary>
    [Serializable]
    public class DateResult
    {
        [XmlElement(Type=typeof(TS), ElementName="DateResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DateResultValue;
    }

    /// <summary>
    /// Entry of Inst's Dept list, with its own repeated AdditionalId.
    /// </summary>
    [Serializable]
    public class Dept : IAdditionalIdCollectionParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        /// <summary>
        /// Written as repeated &lt;AdditionalId&gt; siblings; a null or empty list writes none.
        /// </summary>
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        private IEnumerator _AdditionalIdEnumerator;
        /// <summary>
        /// Same caching as TeleAddressEnumerator in Address: one shared enumerator created on first
        /// read, null while the list is null, and not reset when AdditionalIdCollection is set.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class DeptCollection : ArrayList
    {
        public Dept Add(Dept obj) { base.Add(obj); return obj; }
        public new Dept this[int index] { get { return (Dept)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Entry of ServReq's Diagnosis list; it carries only a Concept code.
    /// </summary>
    [Serializable]
    public class Diagnosis
    {
        [XmlElement(Type=typeof(CV), ElementName="Concept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Concept;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class DiagnosisCollection : ArrayList
    {
        public Diagnosis Add(Diagnosis obj) { base.Add(obj); return obj; }
        public new Diagnosis this[int index] { get { return (Diagnosis)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Shared by CopyDest, PatRelHCP, Requester and ServProvider. It holds a MedSpeciality code and
    /// optional Inst and HCProf children.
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
        /// <summary>
        /// These two XmlIgnore properties expose __HCProf and __Inst without writing them twice.
        /// </summary>
        [XmlIgnore]
        public HCProf HCProf { get { return __HCProf; } set { __HCProf = value; } }
        [XmlIgnore]
        public Inst Inst { get { return __Inst; } set { __Inst = value; } }
    }

    /// <summary>
    /// Entry of Inst's HCPerson list. It is like HCProf without Type, but with a repeated
    /// AdditionalId.
    /// </summary>
    [Serializable]
    public class HCPerson : IAdditionalIdCollectionParent
    {
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        private IEnumerator _AdditionalIdEnumerator;
        /// <summary>
        /// Lazily cached, as in Dept; each HCPerson keeps its own cursor.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class HCPersonCollection : ArrayList
    {
        public HCPerson Add(HCPerson obj) { base.Add(obj); return obj; }
        public new HCPerson this[int index] { get { return (HCPerson)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// The single HCProf child of an HCP: optional Type, Name, Id and TypeId, with no list.
    /// </summary>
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
    /// Item of Patient's InfItem list. It may carry a Medication, an Observation and a ResultItem
    /// together with dates and a Type, all optional. Nothing here checks how they combine.
    /// </summary>
    [Serializable]
    public class InfItem
    {
        [XmlElement(Type=typeof(Medication), ElementName="Medication", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Medication __Medication;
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
        [XmlElement(Type=typeof(ResultItem), ElementName="ResultItem", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ResultItem __ResultItem;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class InfItemCollection : ArrayList
    {
        public InfItem Add(InfItem obj) { base.Add(obj); return obj; }
        public new InfItem this[int index] { get { return (InfItem)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Carries three repeated lists, each with its own lazily cached enumerator. Reading one
    /// enumerator does not move the others.
    /// </summary>
    [Serializable]
    public class Inst : IAdditionalIdCollectionParent, IDeptCollectionParent, IHCPersonCollectionParent
    {
        /// <summary>
        /// XmlSerializer writes elements in member order, normally the declaration order. Here
        /// TypeId comes before Id and Name, while Dept puts Type and Name first, so moving a field
        /// moves its element in the output.
        /// </summary>
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        /// <summary>
        /// Repeated &lt;Dept&gt; children; each Dept in turn carries its own AdditionalId list.
        /// </summary>
        [XmlElement(Type=typeof(Dept), ElementName="Dept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DeptCollection __DeptCollection;
        [XmlElement(Type=typeof(HCPerson), ElementName="HCPerson", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCPersonCollection __HCPersonCollection;
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        private IEnumerator _AdditionalIdEnumerator;
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
        [XmlIgnore]
        public DeptCollection DeptCollection { get { return __DeptCollection; } set { __DeptCollection = value; } }
        private IEnumerator _DeptEnumerator;
        /// <summary>
        /// Null until __DeptCollection is set; after that, the same enumerator on every read.
        /// </summary>
        [XmlIgnore]
        public IEnumerator DeptEnumerator { get { if (__DeptCollection == null) return null; return _DeptEnumerator ?? (_DeptEnumerator = __DeptCollection.GetEnumerator()); } }
        [XmlIgnore]
        public HCPersonCollection HCPersonCollection { get { return __HCPersonCollection; } set { __HCPersonCollection = value; } }
        private IEnumerator _HCPersonEnumerator;
        /// <summary>
        /// Same rule for the HCPerson list: created once, shared, and not renewed when
        /// HCPersonCollection is set.
        /// </summary>
        [XmlIgnore]
        public IEnumerator HCPersonEnumerator { get { if (__HCPersonCollection == null) return null; return _HCPersonEnumerator ?? (_HCPersonEnumerator = __HCPersonCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// Held by ResultItem, with optional Low and High bounds. Nothing here checks their order
    /// against each other.
    /// </summary>
    [Serializable]
    public class Interval
    {
        [XmlElement(Type=typeof(PQ), ElementName="Low", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __Low;
        [XmlElement(Type=typeof(PQ), ElementName="High", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __High;
    }

    /// <summary>
    /// Held by InfItem: a DrugId code, status, quantities and dosage text, each optional.
    /// </summary>
    [Serializable]
    public class Medication
    {
        [XmlElement(Type=typeof(CV), ElementName="DrugId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __DrugId;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        [XmlElement(Type=typeof(PQ), ElementName="IntendedDuration", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __IntendedDuration;
        [XmlElement(Type=typeof(PQ), ElementName="QuantitySupplied", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __QuantitySupplied;
        [XmlElement(Type=typeof(PQ), ElementName="UnitDose", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __UnitDose;
        [XmlElement(ElementName="DosageText", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DosageText;
    }

    /// <summary>
    /// Has a Name code and a repeated Value element; ModifierCollection is its typed list.
    /// </summary>
    [Serializable]
    public class Modifier
    {
        [XmlElement(Type=typeof(CS), ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Name;
        /// <summary>
        /// Plain field the serializer skips, separate from __ValueCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ValueEnum;
        [XmlElement(Type=typeof(Value), ElementName="Value", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ValueCollection __ValueCollection;
        /// <summary>
        /// XmlIgnore prevents a second copy of the Value list in the output.
        /// </summary>
        [XmlIgnore]
        public ValueCollection ValueCollection { get { return __ValueCollection; } set { __ValueCollection = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ModifierCollection : ArrayList
    {
        public Modifier Add(Modifier obj) { base.Add(obj); return obj; }
        public new Modifier this[int index] { get { return (Modifier)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Pairs an ArithmeticComp code with NumResultValue inside a ResultItem.
    /// </summary>
    [Serializable]
    public class NumResult
    {
        [XmlElement(Type=typeof(CS), ElementName="ArithmeticComp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ArithmeticComp;
        [XmlElement(Type=typeof(PQ), ElementName="NumResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __NumResultValue;
    }

    /// <summary>
    /// Held by InfItem; it has two optional text elements.
    /// </summary>
    [Serializable]
    public class Observation
    {
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
    }


    /// <summary>
    /// Typed list of ParorendeForesatt. Patient's field of that name is declared as a plain
    /// ArrayList instead.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ParorendeForesattCollection : ArrayList
    {
        public ParorendeForesatt Add(ParorendeForesatt obj) { base.Add(obj); return obj; }
        public new ParorendeForesatt this[int index] { get { return (ParorendeForesatt)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Entry of Patient's PatRelHCP list: a Relation code, a start and end, and the HCP child.
    /// </summary>
    [Serializable]
    public class PatRelHCP : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Relation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Relation;
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
        /// <summary>
        /// The element is named "HCP" here, but "Hcp" in CopyDest, Requester and ServProvider. XML
        /// names are case-sensitive, so these are two different elements, although the property is
        /// named Hcp in all four.
        /// </summary>
        [XmlElement(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;
        [XmlIgnore]
        public HCP Hcp { get { return __HCP; } set { __HCP = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PatRelHCPCollection : ArrayList
    {
        public PatRelHCP Add(PatRelHCP obj) { base.Add(obj); return obj; }
        public new PatRelHCP this[int index] { get { return (PatRelHCP)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Held by ServReq. Some lists are typed collections, two are plain ArrayLists, and only some
    /// have properties or cached enumerators.
    /// </summary>
    [Serializable]
    public class Patient : IAddressParent, IAssistertKommunikasjonCollectionParent, IParorendeForesattCollectionParent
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
        /// Plain field outside the XML, not linked to __PatientPrecautionCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator PatientPrecautionEnumerator;
        [XmlElement(Type=typeof(PatientPrecaution), ElementName="PatientPrecaution", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PatientPrecautionCollection __PatientPrecautionCollection;
        [XmlElement(Type=typeof(PatRelHCP), ElementName="PatRelHCP", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PatRelHCPCollection __PatRelHCPCollection;
        /// <summary>
        /// Plain field outside the XML. __InfItemCollection has no property, so callers use the
        /// field directly.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfItemEnum;
        [XmlElement(Type=typeof(InfItem), ElementName="InfItem", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfItemCollection __InfItemCollection;
        /// <summary>
        /// Plain field outside the XML, not linked to __PatRelHCPCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator PatRelHCPEnumerator;
        /// <summary>
        /// A plain ArrayList. Type=typeof(ParorendeForesatt) is what tells the serializer the item
        /// type, and any other object put into the list makes writing fail.
        /// </summary>
        [XmlElement(Type=typeof(ParorendeForesatt), ElementName="ParorendeForesatt", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __ParorendeForesattCollection;
        /// <summary>
        /// Same arrangement for AssistertKommunikasjon: a plain ArrayList whose item type comes
        /// only from the attribute.
        /// </summary>
        [XmlElement(Type=typeof(AssistertKommunikasjon), ElementName="AssistertKommunikasjon", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __AssistertKommunikasjonCollection;
        [XmlElement(Type=typeof(Address), ElementName="Address", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        /// <summary>
        /// XmlIgnore prevents a duplicate &lt;Address&gt; element.
        /// </summary>
        [XmlIgnore]
        public Address Address { get { return __Address; } set { __Address = value; } }
        [XmlIgnore]
        public ArrayList AssistertKommunikasjonCollection { get { return __AssistertKommunikasjonCollection; } set { __AssistertKommunikasjonCollection = value; } }
        private IEnumerator _AssistertKommunikasjonCollectionEnum;
        /// <summary>
        /// Cached like the other enumerator properties: null while the list is null, and shared by
        /// all readers once created.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AssistertKommunikasjonCollectionEnum { get { if (__AssistertKommunikasjonCollection == null) return null; return _AssistertKommunikasjonCollectionEnum ?? (_AssistertKommunikasjonCollectionEnum = __AssistertKommunikasjonCollection.GetEnumerator()); } }
        [XmlIgnore]
        public ArrayList ParorendeForesattCollection { get { return __ParorendeForesattCollection; } set { __ParorendeForesattCollection = value; } }
        private IEnumerator _ParorendeForesattCollectionEnum;
        /// <summary>
        /// Same caching for the ParorendeForesatt list; assigning ParorendeForesattCollection does
        /// not renew it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ParorendeForesattCollectionEnum { get { if (__ParorendeForesattCollection == null) return null; return _ParorendeForesattCollectionEnum ?? (_ParorendeForesattCollectionEnum = __ParorendeForesattCollection.GetEnumerator()); } }
        /// <summary>
        /// Only these two typed lists get properties and no cached enumerator. Their Enumerator
        /// fields above are separate plain fields.
        /// </summary>
        [XmlIgnore]
        public PatientPrecautionCollection PatientPrecautionCollection { get { return __PatientPrecautionCollection; } set { __PatientPrecautionCollection = value; } }
        [XmlIgnore]
        public PatRelHCPCollection PatRelHCPCollection { get { return __PatRelHCPCollection; } set { __PatRelHCPCollection = value; } }
    }

    /// <summary>
    /// Item of Patient's PatientPrecaution list: free text with an optional start and end.
    /// </summary>
    [Serializable]
    public class PatientPrecaution
    {
        [XmlElement(ElementName="Precaution", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Precaution;
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PatientPrecautionCollection : ArrayList
    {
        public PatientPrecaution Add(PatientPrecaution obj) { base.Add(obj); return obj; }
        public new PatientPrecaution this[int index] { get { return (PatientPrecaution)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Same two elements as Comment, without the coded comments; ServReq's ReasonAsText list holds
    /// it.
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
    }

    /// <summary>
    /// Item of ServReq's RefDoc list. Content carries arbitrary child elements, and the rest are
    /// optional coded, date and text elements.
    /// </summary>
    [Serializable]
    public class RefDoc
    {
        [XmlElement(Type=typeof(Content), ElementName="Content", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Content __Content;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(CS), ElementName="MsgType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgType;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(ElementName="FileReference", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FileReference;
        [XmlElement(Type=typeof(CS), ElementName="Compression", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Compression;
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(ElementName="MimeType", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MimeType;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class RefDocCollection : ArrayList
    {
        public RefDoc Add(RefDoc obj) { base.Add(obj); return obj; }
        public new RefDoc this[int index] { get { return (RefDoc)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Held by ServReq. Its Service child holds the MedSpeciality, AdmCat and ServId codes.
    /// </summary>
    [Serializable]
    public class ReqServ
    {
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(CS), ElementName="Purpose", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Purpose;
        [XmlElement(Type=typeof(TS), ElementName="ReqDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ReqDate;
        [XmlElement(Type=typeof(CS), ElementName="Priority", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Priority;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(Service), ElementName="Service", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Service __Service;
    }

    /// <summary>
    /// Has the same members as ServProvider. The two differ only in the element name ServReq gives
    /// them.
    /// </summary>
    [Serializable]
    public class Requester : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        [XmlElement(Type=typeof(CS), ElementName="ComMethod", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ComMethod;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    /// <summary>
    /// Held by TextResult: an optional Heading, text and TextCode.
    /// </summary>
    [Serializable]
    public class Result
    {
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CV), ElementName="TextCode", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TextCode;
    }

    /// <summary>
    /// Held by InfItem. Each child is optional, and ClinInv nests further with its Spec list.
    /// </summary>
    [Serializable]
    public class ResultItem
    {
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(TS), ElementName="InvDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __InvDate;
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(CS), ElementName="DevResultInd", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __DevResultInd;
        [XmlElement(Type=typeof(TextResult), ElementName="TextResult", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TextResult __TextResult;
        [XmlElement(Type=typeof(Interval), ElementName="Interval", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Interval __Interval;
        [XmlElement(Type=typeof(NumResult), ElementName="NumResult", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public NumResult __NumResult;
        [XmlElement(Type=typeof(DateResult), ElementName="DateResult", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateResult __DateResult;
        [XmlElement(Type=typeof(ClinInv), ElementName="ClinInv", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ClinInv __ClinInv;
    }

    /// <summary>
    /// Same shape as Requester, under the element name ServProvider.
    /// </summary>
    [Serializable]
    public class ServProvider : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        [XmlElement(Type=typeof(CS), ElementName="ComMethod", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ComMethod;
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
    }

    /// <summary>
    /// The main block under the root Message element: the patient, both parties and the repeated
    /// lists.
    /// </summary>
    [Serializable]
    public class ServReq : IPatientParent, IRequesterParent, IServProviderParent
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
        [XmlElement(Type=typeof(ReqServ), ElementName="ReqServ", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReqServ __ReqServ;
        /// <summary>
        /// Plain field outside the XML, not tied to __CopyDestCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestEnumerator;
        [XmlElement(Type=typeof(CopyDest), ElementName="CopyDest", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestCollection __CopyDestCollection;
        /// <summary>
        /// Plain field outside the XML, not tied to __RefDocCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator RefDocEnumerator;
        [XmlElement(Type=typeof(RefDoc), ElementName="RefDoc", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RefDocCollection __RefDocCollection;
        /// <summary>
        /// Plain field outside the XML, not tied to __ReasonAsTextCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ReasonAsTextEnumerator;
        [XmlElement(Type=typeof(ReasonAsText), ElementName="ReasonAsText", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReasonAsTextCollection __ReasonAsTextCollection;
        /// <summary>
        /// Plain field outside the XML, not tied to __DiagnosisCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator DiagnosisEnumerator;
        [XmlElement(Type=typeof(Diagnosis), ElementName="Diagnosis", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DiagnosisCollection __DiagnosisCollection;
        [XmlElement(Type=typeof(ServProvider), ElementName="ServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServProvider __ServProvider;
        [XmlElement(Type=typeof(Requester), ElementName="Requester", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Requester __Requester;
        [XmlElement(Type=typeof(Patient), ElementName="Patient", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;
        /// <summary>
        /// Only Patient, Requester, ServProvider and ReasonAsTextCollection get properties. The
        /// CopyDest, RefDoc and Diagnosis lists are reached through their __ fields.
        /// </summary>
        [XmlIgnore]
        public Patient Patient { get { return __Patient; } set { __Patient = value; } }
        [XmlIgnore]
        public Requester Requester { get { return __Requester; } set { __Requester = value; } }
        [XmlIgnore]
        public ServProvider ServProvider { get { return __ServProvider; } set { __ServProvider = value; } }
        [XmlIgnore]
        public ReasonAsTextCollection ReasonAsTextCollection { get { return __ReasonAsTextCollection; } set { __ReasonAsTextCollection = value; } }
    }

    /// <summary>
    /// Held by ReqServ and made of three optional codes.
    /// </summary>
    [Serializable]
    public class Service
    {
        [XmlElement(Type=typeof(CV), ElementName="MedSpeciality", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MedSpeciality;
        [XmlElement(Type=typeof(CS), ElementName="AdmCat", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __AdmCat;
        [XmlElement(Type=typeof(CV), ElementName="ServId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ServId;
    }

    /// <summary>
    /// No members; like CodedComment, any content it has is dropped on reading.
    /// </summary>
    [Serializable]
    public class Spec
    {
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SpecCollection : ArrayList
    {
        public Spec Add(Spec obj) { base.Add(obj); return obj; }
        public new Spec this[int index] { get { return (Spec)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// Wraps a single Result inside a ResultItem.
    /// </summary>
    [Serializable]
    public class TextResult
    {
        [XmlElement(Type=typeof(Result), ElementName="Result", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Result __Result;
    }

    /// <summary>
    /// Typed list of URL items, used by Address.__TeleAddressCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class URLCollection : ArrayList
    {
        public URL Add(URL obj) { base.Add(obj); return obj; }
        public new URL this[int index] { get { return (URL)base[index]; } set { base[index] = value; } }
    }

    /// <summary>
    /// No members, like Spec; Modifier's Value list holds it.
    /// </summary>
    [Serializable]
    public class Value
    {
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ValueCollection : ArrayList
    {
        public Value Add(Value obj) { base.Add(obj); return obj; }
        public new Value this[int index] { get { return (Value)base[index]; } set { base[index] = value; } }
    }

}

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11
{
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses;

    /// <summary>
    /// The root element is named Message, with no namespace set. The namespace therefore comes from
    /// the default namespace the XmlSerializer is created with, which lets a handler choose the
    /// namespace at that point.
    /// </summary>
    [Serializable, XmlRoot(ElementName="Message", IsNullable=false)]
    public class Henvisning11 : ConvertToTypeBase
    {
        /// <summary>
        /// ServReq is declared first, so it normally comes out before MsgId and the other header
        /// elements. Reordering these fields changes the order of the root's children in the
        /// output.
        /// </summary>
        [XmlElement(Type=typeof(ServReq), ElementName="ServReq", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServReq __ServReq;
        [XmlElement(ElementName="MsgId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgId;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        /// <summary>
        /// Both version strings are plain text. Nothing in these classes checks them against the
        /// namespace in use.
        /// </summary>
        [XmlElement(ElementName="MsgVersion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgVersion;
        [XmlElement(ElementName="MIGversion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        [XmlElement(Type=typeof(TS), ElementName="GenDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __GenDate;
        /// <summary>
        /// Status code, last in declaration order; like every root child, it is left out when null.
        /// </summary>
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
    }

}
