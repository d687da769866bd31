// The content classes of the lab result (Labsvar 1.1-1.3) that LabsvarHandler and the classes beside this file read
// and write; for their uses (the fields they set and read, the parent interfaces beside them). Element names are the
// field names without "__".
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// One extra identifier: an Id text with a Type code, written as child elements in that order.
    /// Inst repeats it as AdditionalId elements placed between its own Id and Name.
    /// </summary>
    [Serializable]
    public class AdditionalId
    {
        /// <summary>
        /// IsNullable=false makes the serializer leave out a null field entirely rather than write
        /// an empty nil element. Most element fields in this file carry it, so unset fields simply
        /// do not appear. Form=Qualified writes the element in its parent's namespace rather than
        /// in no namespace.
        /// </summary>
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
    }

    /// <summary>
    /// A typed list built on ArrayList. When reading, the serializer adds one item for each
    /// repeated AdditionalId element. The members below hide the base ones with new rather than
    /// override them, so code holding the object as ArrayList, IList or IEnumerable still reaches
    /// the untyped base members. Anything stored that way is only checked when the typed indexer or
    /// enumerator casts it.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AdditionalIdCollection : ArrayList
    {
        /// <summary>
        /// Returns the instance it was given, so a caller can add and fill an item in one
        /// expression, such as coll.Add(new AdditionalId()).__Id = "x". A null argument is stored
        /// as a null entry.
        /// </summary>
        public AdditionalId Add(AdditionalId obj) { base.Add(obj); return obj; }
        /// <summary>
        /// The getter casts the stored object. An entry of another type, put in through the base
        /// members, throws InvalidCastException here. An index outside 0..Count-1 throws
        /// ArgumentOutOfRangeException from ArrayList.
        /// </summary>
        public new AdditionalId this[int index] { get { return (AdditionalId)base[index]; } set { base[index] = value; } }
        /// <summary>
        /// Walks the base list through the cast to ArrayList, which selects the base enumerator;
        /// without the cast this method would call itself. It is an iterator, so each item is cast
        /// only as the caller steps to it. Changing the list during a foreach makes ArrayList throw
        /// InvalidOperationException on the next step. A foreach over a variable of this collection
        /// type binds to this typed version.
        /// </summary>
        public new System.Collections.Generic.IEnumerator<AdditionalId> GetEnumerator() { foreach (AdditionalId item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A postal address: a type code, street, postal code and city as text, then county, country
    /// and city district as codes. The serializer writes these elements in the order the fields are
    /// declared, so moving a field moves its element in the output.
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
    /// One analysed subject. It can hold another AnalysedSubject inside it, so subjects nest to any
    /// depth. Reading and writing recurse down that chain until a null __AnalysedSubject is met.
    /// Patient, Animal and Material keep flat lists of these.
    /// </summary>
    [Serializable]
    public class AnalysedSubject : IAnalysedSubjectParent
    {
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        /// <summary>
        /// __Type holds a free-text type and __TypeCoded holds a CV with value, system, display
        /// name and original text. They are separate elements, so either, both or neither may be
        /// set.
        /// </summary>
        [XmlElement(ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Type;
        [XmlElement(Type=typeof(CV), ElementName="TypeCoded", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeCoded;
        [XmlElement(ElementName="IdByRequester", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdByRequester;
        [XmlElement(ElementName="PreservMaterial", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PreservMaterial;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(ElementName="AnatomicalOrigin", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __AnatomicalOrigin;
        [XmlElement(ElementName="Number", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Number;
        [XmlElement(Type=typeof(CS), ElementName="SampleCollInd", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __SampleCollInd;
        [XmlElement(Type=typeof(CV), ElementName="SampleCollProc", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __SampleCollProc;
        [XmlElement(ElementName="IdByServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdByServProvider;
        [XmlElement(Type=typeof(BL), ElementName="Accredited", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public BL __Accredited;
        [XmlElement(Type=typeof(CollectedStudyProduct), ElementName="CollectedStudyProduct", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CollectedStudyProduct __CollectedStudyProduct;
        [XmlElement(Type=typeof(CollectedSample), ElementName="CollectedSample", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CollectedSample __CollectedSample;
        /// <summary>
        /// A child of the same type. A null value is left out because of IsNullable=false, and that
        /// is where writing stops descending.
        /// </summary>
        [XmlElement(Type=typeof(AnalysedSubject), ElementName="AnalysedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnalysedSubject __AnalysedSubject;
        /// <summary>
        /// A lower-case alias for the nested subject. XmlIgnore keeps the serializer from writing
        /// it a second time as an element named analysedSubject.
        /// </summary>
        [XmlIgnore]
        public AnalysedSubject analysedSubject { get { return __AnalysedSubject; } set { __AnalysedSubject = value; } }
    }

    /// <summary>
    /// Holds the AnalysedSubject elements that repeat directly inside Patient, Animal or Material.
    /// It follows the same typed-ArrayList pattern as AdditionalIdCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AnalysedSubjectCollection : ArrayList
    {
        public AnalysedSubject Add(AnalysedSubject obj) { base.Add(obj); return obj; }
        public new AnalysedSubject this[int index] { get { return (AnalysedSubject)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<AnalysedSubject> GetEnumerator() { foreach (AnalysedSubject item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A report subject holding a flat run of AnalysedSubject elements and, optionally, a nested
    /// Animal of the same shape. ServReport has one Animal slot beside its Patient and Material
    /// slots.
    /// </summary>
    [Serializable]
    public class Animal : IAnalysedSubjectCollectionParent
    {
        /// <summary>
        /// Type=typeof(AnalysedSubject) on a list field writes each item as a sibling
        /// AnalysedSubject element with no wrapping element. Reading collects each such sibling
        /// back into this list.
        /// </summary>
        [XmlElement(Type=typeof(AnalysedSubject), ElementName="AnalysedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnalysedSubjectCollection __AnalysedSubjectCollection;
        [XmlElement(Type=typeof(Animal), ElementName="Animal", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Animal __Animal;
        /// <summary>
        /// Without XmlIgnore, the serializer would also write this public read/write property, so
        /// the list would appear a second time under an element named AnalysedSubjectCollection.
        /// </summary>
        [XmlIgnore]
        public AnalysedSubjectCollection AnalysedSubjectCollection { get { return __AnalysedSubjectCollection; } set { __AnalysedSubjectCollection = value; } }
        /// <summary>
        /// The cache behind AnalysedSubjectEnumerator. It is private, so the serializer never
        /// touches it.
        /// </summary>
        private IEnumerator _AnalysedSubjectEnumerator;
        /// <summary>
        /// Built on first read from the typed collection and then reused, so all callers share one
        /// position: a second loop over this property goes on from where the first stopped. It
        /// returns null while the collection is null. Replacing AnalysedSubjectCollection later
        /// does not clear the cache, which keeps walking the list it was made from. The iterator
        /// cannot be rewound, because Reset is not supported on it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AnalysedSubjectEnumerator { get { if (__AnalysedSubjectCollection == null) return null; return _AnalysedSubjectEnumerator ?? (_AnalysedSubjectEnumerator = __AnalysedSubjectCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// A typed list of BooleanInfo items, built the same way as AdditionalIdCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class BooleanInfoCollection : ArrayList
    {
        public BooleanInfo Add(BooleanInfo obj) { base.Add(obj); return obj; }
        public new BooleanInfo this[int index] { get { return (BooleanInfo)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<BooleanInfo> GetEnumerator() { foreach (BooleanInfo item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A typed list of CV coded values, each carrying V, S, DN and OT attributes.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CVCollection : ArrayList
    {
        public CV Add(CV obj) { base.Add(obj); return obj; }
        public new CV this[int index] { get { return (CV)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CV> GetEnumerator() { foreach (CV item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A typed list of CodedInfo items, using the same Add, indexer and enumerator pattern.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CodedInfoCollection : ArrayList
    {
        public CodedInfo Add(CodedInfo obj) { base.Add(obj); return obj; }
        public new CodedInfo this[int index] { get { return (CodedInfo)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CodedInfo> GetEnumerator() { foreach (CodedInfo item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Collection details: a CollectedDate, the collector's free-text comment, a logistics text,
    /// and a list of coded collector comments.
    /// </summary>
    [Serializable]
    public class CollectedSample
    {
        [XmlElement(Type=typeof(TS), ElementName="CollectedDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __CollectedDate;
        [XmlElement(ElementName="CollectorComment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __CollectorComment;
        [XmlElement(ElementName="Logistics", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Logistics;
        /// <summary>
        /// A public field of interface type. The serializer cannot handle interface members, so
        /// XmlIgnore is needed for this type's serializer to be built at all. Nothing in this class
        /// fills it or ties it to the list below; it holds whatever a caller assigns.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CollectorCommentCodedEnumerator;
        /// <summary>
        /// Repeated CollectorCommentCoded elements. That class has no members, so each item is
        /// written as an empty element, and the content inside these elements is not kept on read.
        /// </summary>
        [XmlElement(Type=typeof(CollectorCommentCoded), ElementName="CollectorCommentCoded", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CollectorCommentCodedCollection __CollectorCommentCodedCollection;
        [XmlIgnore]
        public CollectorCommentCodedCollection CollectorCommentCodedCollection { get { return __CollectorCommentCodedCollection; } set { __CollectorCommentCodedCollection = value; } }
    }

    /// <summary>
    /// Declares no members, so it is written as an empty element. When reading, the serializer
    /// skips any attributes or children it finds inside it and reports them through its
    /// unknown-node events.
    /// </summary>
    [Serializable]
    public class CollectorCommentCoded
    {
    }

    /// <summary>
    /// A typed list of CollectorCommentCoded items, used by CollectedSample.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CollectorCommentCodedCollection : ArrayList
    {
        public CollectorCommentCoded Add(CollectorCommentCoded obj) { base.Add(obj); return obj; }
        public new CollectorCommentCoded this[int index] { get { return (CollectorCommentCoded)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CollectorCommentCoded> GetEnumerator() { foreach (CollectorCommentCoded item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A structured comment: a Heading code, a TextResultValue text and a CV TextCode. ResultItem,
    /// ServReport and AnalysedSubject also have Comment elements, but theirs are plain strings.
    /// </summary>
    [Serializable]
    public class Comment
    {
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CV), ElementName="TextCode", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TextCode;
    }

    /// <summary>
    /// Holds the repeated structured Comment elements of a ServReq.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CommentCollection : ArrayList
    {
        public Comment Add(Comment obj) { base.Add(obj); return obj; }
        public new Comment this[int index] { get { return (Comment)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Comment> GetEnumerator() { foreach (Comment item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A copy recipient wrapping one HCP. ServReport lists these. The hcp property is the
    /// lower-case XmlIgnore alias for __HCP, as it is in Requester and ServProvider.
    /// </summary>
    [Serializable]
    public class CopyDest : IHCPParent
    {
        [XmlElement(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;
        [XmlIgnore]
        public HCP hcp { get { return __HCP; } set { __HCP = value; } }
    }

    /// <summary>
    /// Holds the CopyDest elements that ServReport repeats, in document order.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CopyDestCollection : ArrayList
    {
        public CopyDest Add(CopyDest obj) { base.Add(obj); return obj; }
        public new CopyDest this[int index] { get { return (CopyDest)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CopyDest> GetEnumerator() { foreach (CopyDest item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A department: a type code, a name, an id and an id-type code, written in that order.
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

    /// <summary>
    /// Holds the Dept elements repeated inside Inst.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class DeptCollection : ArrayList
    {
        public Dept Add(Dept obj) { base.Add(obj); return obj; }
        public new Dept this[int index] { get { return (Dept)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Dept> GetEnumerator() { foreach (Dept item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A health-care party: a medical speciality as a CV, an Inst, and an HCProf element that is
    /// typed here as a plain string rather than as the HCProf class.
    /// </summary>
    [Serializable]
    public class HCP : IInstParent
    {
        [XmlElement(Type=typeof(CV), ElementName="MedSpeciality", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MedSpeciality;
        [XmlElement(Type=typeof(Inst), ElementName="Inst", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Inst __Inst;
        [XmlElement(ElementName="HCProf", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __HCProf;
        /// <summary>
        /// An alias for __Inst. XmlIgnore keeps it from being written again as an element named
        /// inst.
        /// </summary>
        [XmlIgnore]
        public Inst inst { get { return __Inst; } set { __Inst = value; } }
    }

    /// <summary>
    /// A person: a name, an id and an id-type code.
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

    /// <summary>
    /// Holds the HCPerson elements repeated inside Inst.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class HCPersonCollection : ArrayList
    {
        public HCPerson Add(HCPerson obj) { base.Add(obj); return obj; }
        public new HCPerson this[int index] { get { return (HCPerson)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<HCPerson> GetEnumerator() { foreach (HCPerson item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Has the same four parts as Dept (type code, name, id and id-type code) under a different
    /// element type.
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
    /// Has no members, so each Id element in Investigation is written empty. On read, its text and
    /// children are not kept. This differs from the string Id elements of Dept, HCPerson and Inst.
    /// </summary>
    [Serializable]
    public class Id
    {
    }

    /// <summary>
    /// Holds the memberless Id items of an Investigation.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class IdCollection : ArrayList
    {
        public Id Add(Id obj) { base.Add(obj); return obj; }
        public new Id this[int index] { get { return (Id)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Id> GetEnumerator() { foreach (Id item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// An institution: an id-type code and an id, extra ids, a name, then departments and persons
    /// as repeated elements, in declaration order. Each list has an accessor property and a cached
    /// enumerator that work as they do in Animal.
    /// </summary>
    [Serializable]
    public class Inst : IAdditionalIdCollectionParent, IDeptCollectionParent, IHCPersonCollectionParent
    {
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        /// <summary>
        /// AdditionalId items go straight between the Id and Name elements, with no wrapper
        /// element.
        /// </summary>
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(Type=typeof(Dept), ElementName="Dept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DeptCollection __DeptCollection;
        [XmlElement(Type=typeof(HCPerson), ElementName="HCPerson", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCPersonCollection __HCPersonCollection;
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        private IEnumerator _AdditionalIdEnumerator;
        /// <summary>
        /// Built once, then shared by every caller. It still points at the old list if
        /// AdditionalIdCollection is replaced, and it returns null while the list is null.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
        [XmlIgnore]
        public DeptCollection DeptCollection { get { return __DeptCollection; } set { __DeptCollection = value; } }
        private IEnumerator _DeptEnumerator;
        /// <summary>
        /// Has the same lazy, shared, non-rewindable behaviour for the Dept list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator DeptEnumerator { get { if (__DeptCollection == null) return null; return _DeptEnumerator ?? (_DeptEnumerator = __DeptCollection.GetEnumerator()); } }
        [XmlIgnore]
        public HCPersonCollection HCPersonCollection { get { return __HCPersonCollection; } set { __HCPersonCollection = value; } }
        private IEnumerator _HCPersonEnumerator;
        /// <summary>
        /// Has the same lazy, shared behaviour for the HCPerson list. It returns null until
        /// __HCPersonCollection is set.
        /// </summary>
        [XmlIgnore]
        public IEnumerator HCPersonEnumerator { get { if (__HCPersonCollection == null) return null; return _HCPersonEnumerator ?? (_HCPersonEnumerator = __HCPersonCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// A typed list of IntegerInfo items, built the same way as the other collections.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class IntegerInfoCollection : ArrayList
    {
        public IntegerInfo Add(IntegerInfo obj) { base.Add(obj); return obj; }
        public new IntegerInfo this[int index] { get { return (IntegerInfo)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<IntegerInfo> GetEnumerator() { foreach (IntegerInfo item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// An investigation: a comment text plus lists of Id and Spec items, both of which are
    /// memberless classes.
    /// </summary>
    [Serializable]
    public class Investigation
    {
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        /// <summary>
        /// A plain public field, with none of the lazy getter logic that Inst's enumerators have.
        /// XmlIgnore keeps the serializer from rejecting its interface type.
        /// </summary>
        [XmlIgnore]
        public IEnumerator IdEnumerator;
        /// <summary>
        /// Id elements repeat here, but their content is dropped when read (see the Id class).
        /// </summary>
        [XmlElement(Type=typeof(Id), ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdCollection __IdCollection;
        /// <summary>
        /// Holds whatever a caller assigns and is not linked to __SpecCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator SpecEnumerator;
        /// <summary>
        /// Each Spec item is written as an empty Spec element.
        /// </summary>
        [XmlElement(Type=typeof(Spec), ElementName="Spec", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SpecCollection __SpecCollection;
        [XmlIgnore]
        public IdCollection IdCollection { get { return __IdCollection; } set { __IdCollection = value; } }
        [XmlIgnore]
        public SpecCollection SpecCollection { get { return __SpecCollection; } set { __SpecCollection = value; } }
    }

    /// <summary>
    /// Holds the Investigation elements repeated inside a ResultItem.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class InvestigationCollection : ArrayList
    {
        public Investigation Add(Investigation obj) { base.Add(obj); return obj; }
        public new Investigation this[int index] { get { return (Investigation)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Investigation> GetEnumerator() { foreach (Investigation item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The root class. Serialization starts at an element named Message. The ServReport list is
    /// declared first, so the serializer writes all ServReport elements before Type, MsgVersion,
    /// MIGversion, GenDate, MsgId and Status.
    /// </summary>
    [Serializable, XmlRoot(ElementName="Message", IsNullable=false)]
    public class Labsvar : ConvertToTypeBase
    {
        /// <summary>
        /// Only this field exposes the report list. Unlike the lists in ServReport, it has no
        /// wrapper property or cached enumerator.
        /// </summary>
        [XmlElement(Type=typeof(ServReport), ElementName="ServReport", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServReportCollection __ServReportCollection;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        /// <summary>
        /// MsgVersion and MIGversion are plain strings; nothing here parses or checks them.
        /// </summary>
        [XmlElement(ElementName="MsgVersion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgVersion;
        [XmlElement(ElementName="MIGversion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        [XmlElement(Type=typeof(TS), ElementName="GenDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __GenDate;
        [XmlElement(ElementName="MsgId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgId;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
    }

    /// <summary>
    /// Has the same shape as Animal: a flat list of AnalysedSubject elements plus an optional
    /// nested Material of its own type.
    /// </summary>
    [Serializable]
    public class Material : IAnalysedSubjectCollectionParent
    {
        /// <summary>
        /// Items are written as sibling AnalysedSubject elements directly under Material.
        /// </summary>
        [XmlElement(Type=typeof(AnalysedSubject), ElementName="AnalysedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnalysedSubjectCollection __AnalysedSubjectCollection;
        [XmlElement(Type=typeof(Material), ElementName="Material", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Material __Material;
        [XmlIgnore]
        public AnalysedSubjectCollection AnalysedSubjectCollection { get { return __AnalysedSubjectCollection; } set { __AnalysedSubjectCollection = value; } }
        private IEnumerator _AnalysedSubjectEnumerator;
        /// <summary>
        /// Cached on first access and shared by all callers. It returns null while the list is
        /// null.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AnalysedSubjectEnumerator { get { if (__AnalysedSubjectCollection == null) return null; return _AnalysedSubjectEnumerator ?? (_AnalysedSubjectEnumerator = __AnalysedSubjectCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// A typed list of Modifier items, built the same way as the other collections.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ModifierCollection : ArrayList
    {
        public Modifier Add(Modifier obj) { base.Add(obj); return obj; }
        public new Modifier this[int index] { get { return (Modifier)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Modifier> GetEnumerator() { foreach (Modifier item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Patient data: a basis code, sex, birth and death dates, a name, three ids, the official id
    /// type, a relation code, analysed subjects, and an optional nested Patient. The nested Patient
    /// forms a chain that the patient property walks one level at a time.
    /// </summary>
    [Serializable]
    public class Patient : IAnalysedSubjectCollectionParent, IPatientParent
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
        [XmlElement(ElementName="IdByServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdByServProvider;
        [XmlElement(ElementName="IdByRequester", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdByRequester;
        /// <summary>
        /// OffId and TypeOffId are separate elements; nothing in the code checks that one is set
        /// when the other is.
        /// </summary>
        [XmlElement(ElementName="OffId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OffId;
        [XmlElement(Type=typeof(CS), ElementName="TypeOffId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeOffId;
        [XmlElement(Type=typeof(CS), ElementName="Relation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Relation;
        /// <summary>
        /// AnalysedSubject elements repeat here directly, after the nested-field data and before
        /// any nested Patient.
        /// </summary>
        [XmlElement(Type=typeof(AnalysedSubject), ElementName="AnalysedSubject", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnalysedSubjectCollection __AnalysedSubjectCollection;
        [XmlElement(Type=typeof(Patient), ElementName="Patient", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;
        [XmlIgnore]
        public AnalysedSubjectCollection AnalysedSubjectCollection { get { return __AnalysedSubjectCollection; } set { __AnalysedSubjectCollection = value; } }
        private IEnumerator _AnalysedSubjectEnumerator;
        /// <summary>
        /// Has the same shared, lazily built enumerator as Animal. Replacing the list does not
        /// reset it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AnalysedSubjectEnumerator { get { if (__AnalysedSubjectCollection == null) return null; return _AnalysedSubjectEnumerator ?? (_AnalysedSubjectEnumerator = __AnalysedSubjectCollection.GetEnumerator()); } }
        /// <summary>
        /// An alias for __Patient. XmlIgnore prevents a duplicate element named patient.
        /// </summary>
        [XmlIgnore]
        public Patient patient { get { return __Patient; } set { __Patient = value; } }
    }

    /// <summary>
    /// A typed list of PhysicalInfo items, built the same way as the other collections.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PhysicalInfoCollection : ArrayList
    {
        public PhysicalInfo Add(PhysicalInfo obj) { base.Add(obj); return obj; }
        public new PhysicalInfo this[int index] { get { return (PhysicalInfo)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<PhysicalInfo> GetEnumerator() { foreach (PhysicalInfo item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Holds the RefInterval elements repeated inside a ResultItem.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class RefIntervalCollection : ArrayList
    {
        public RefInterval Add(RefInterval obj) { base.Add(obj); return obj; }
        public new RefInterval this[int index] { get { return (RefInterval)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<RefInterval> GetEnumerator() { foreach (RefInterval item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The requesting party, wrapping one HCP. It has the same shape as CopyDest and ServProvider.
    /// </summary>
    [Serializable]
    public class Requester : IHCPParent
    {
        [XmlElement(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;
        [XmlIgnore]
        public HCP hcp { get { return __HCP; } set { __HCP = value; } }
    }

    /// <summary>
    /// One result line: a service type, dates, comment and status codes, an accreditation flag, and
    /// result values, followed by reference intervals and nested investigations. TextResult,
    /// Interval, DateResult and NumResult are separate fields, so any combination of them may be
    /// set; the class does not enforce exactly one.
    /// </summary>
    [Serializable]
    public class ResultItem
    {
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(TS), ElementName="InvDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __InvDate;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(CS), ElementName="DevResultInd", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __DevResultInd;
        [XmlElement(ElementName="IdResultItem", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IdResultItem;
        /// <summary>
        /// IdResultItem and RefIdResultItem are plain strings; no code here links one item to
        /// another through them.
        /// </summary>
        [XmlElement(ElementName="RefIdResultItem", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RefIdResultItem;
        [XmlElement(Type=typeof(CS), ElementName="StatusInvestigation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __StatusInvestigation;
        [XmlElement(Type=typeof(TS), ElementName="StatusChangeDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StatusChangeDate;
        [XmlElement(Type=typeof(TS), ElementName="DescrDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DescrDate;
        [XmlElement(Type=typeof(TS), ElementName="CounterSignDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __CounterSignDate;
        [XmlElement(Type=typeof(TS), ElementName="MedicalValidationDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __MedicalValidationDate;
        [XmlElement(Type=typeof(BL), ElementName="Accredited", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public BL __Accredited;
        /// <summary>
        /// This TextResult element is a plain string here, not the TextResult class declared below.
        /// </summary>
        [XmlElement(ElementName="TextResult", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResult;
        [XmlElement(Type=typeof(Interval), ElementName="Interval", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Interval __Interval;
        [XmlElement(Type=typeof(DateResult), ElementName="DateResult", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateResult __DateResult;
        [XmlElement(Type=typeof(NumResult), ElementName="NumResult", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public NumResult __NumResult;
        /// <summary>
        /// A public interface-typed field that has to be XmlIgnore so the serializer can be built.
        /// It is not filled from __RefIntervalCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator RefIntervalEnumerator;
        [XmlElement(Type=typeof(RefInterval), ElementName="RefInterval", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RefIntervalCollection __RefIntervalCollection;
        /// <summary>
        /// Like RefIntervalEnumerator, this is a caller-owned field with no link to the
        /// investigation list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InvestigationEnumerator;
        /// <summary>
        /// Investigation items repeat inside the ResultItem, and each can hold its own Id and Spec
        /// lists.
        /// </summary>
        [XmlElement(Type=typeof(Investigation), ElementName="Investigation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InvestigationCollection __InvestigationCollection;
        [XmlIgnore]
        public RefIntervalCollection RefIntervalCollection { get { return __RefIntervalCollection; } set { __RefIntervalCollection = value; } }
        [XmlIgnore]
        public InvestigationCollection InvestigationCollection { get { return __InvestigationCollection; } set { __InvestigationCollection = value; } }
    }

    /// <summary>
    /// Holds the ResultItem elements of a ServReport, in document order.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ResultItemCollection : ArrayList
    {
        public ResultItem Add(ResultItem obj) { base.Add(obj); return obj; }
        public new ResultItem this[int index] { get { return (ResultItem)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<ResultItem> GetEnumerator() { foreach (ResultItem item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// The service provider, wrapping one HCP. Its hcp alias is XmlIgnore.
    /// </summary>
    [Serializable]
    public class ServProvider : IHCPParent
    {
        [XmlElement(Type=typeof(HCP), ElementName="HCP", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __HCP;
        [XmlIgnore]
        public HCP hcp { get { return __HCP; } set { __HCP = value; } }
    }

    /// <summary>
    /// One service report: ids, dates, status and codes; a subject held in the separate Patient,
    /// Animal and Material slots, each written when not null; then copy recipients, provider,
    /// requester, requests and result items. Its lists mix two styles: cached enumerator properties
    /// and plain enumerator fields.
    /// </summary>
    [Serializable]
    public class ServReport : IPatientParent, IResultItemCollectionParent
    {
        [XmlElement(ElementName="ServProvId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ServProvId;
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(TS), ElementName="ApprDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ApprDate;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        /// <summary>
        /// A cancellation code stored as a CV, so it carries a value, system, display name and
        /// original text.
        /// </summary>
        [XmlElement(Type=typeof(CV), ElementName="CancellationCode", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __CancellationCode;
        [XmlElement(Type=typeof(CS), ElementName="Ack", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Ack;
        [XmlElement(Type=typeof(CS), ElementName="MsgDescr", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgDescr;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(Patient), ElementName="Patient", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;
        [XmlElement(Type=typeof(Animal), ElementName="Animal", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Animal __Animal;
        [XmlElement(Type=typeof(Material), ElementName="Material", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Material __Material;
        /// <summary>
        /// A plain field, unlike ResultItemEnumerator below. It stays null unless a caller assigns
        /// it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestEnumerator;
        [XmlElement(Type=typeof(CopyDest), ElementName="CopyDest", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestCollection __CopyDestCollection;
        [XmlElement(Type=typeof(ServProvider), ElementName="ServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServProvider __ServProvider;
        [XmlElement(Type=typeof(Requester), ElementName="Requester", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Requester __Requester;
        /// <summary>
        /// Another caller-owned enumerator field, with no link to __ServReqCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ServReqEnumerator;
        [XmlElement(Type=typeof(ServReq), ElementName="ServReq", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServReqCollection __ServReqCollection;
        /// <summary>
        /// ResultItem elements come last in a ServReport, because this field is declared after all
        /// the others.
        /// </summary>
        [XmlElement(Type=typeof(ResultItem), ElementName="ResultItem", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ResultItemCollection __ResultItemCollection;
        [XmlIgnore]
        public Patient patient { get { return __Patient; } set { __Patient = value; } }
        [XmlIgnore]
        public ResultItemCollection ResultItemCollection { get { return __ResultItemCollection; } set { __ResultItemCollection = value; } }
        private IEnumerator _ResultItemEnumerator;
        /// <summary>
        /// Made on first read from the typed ResultItem list and then shared. A second walk
        /// continues where the first stopped, and the getter returns null while the list is null.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ResultItemEnumerator { get { if (__ResultItemCollection == null) return null; return _ResultItemEnumerator ?? (_ResultItemEnumerator = __ResultItemCollection.GetEnumerator()); } }
        [XmlIgnore]
        public ServReqCollection ServReqCollection { get { return __ServReqCollection; } set { __ServReqCollection = value; } }
    }

    /// <summary>
    /// Holds the ServReport elements directly under the Message root.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ServReportCollection : ArrayList
    {
        public ServReport Add(ServReport obj) { base.Add(obj); return obj; }
        public new ServReport this[int index] { get { return (ServReport)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<ServReport> GetEnumerator() { foreach (ServReport item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A service request: structured comments, then the service type, issue date, payment category,
    /// request comment, two codes and an id. Its comment list is declared first, so Comment
    /// elements are written before ServType.
    /// </summary>
    [Serializable]
    public class ServReq : ICommentCollectionParent
    {
        /// <summary>
        /// Comment items here use the structured Comment class, while ServReport's Comment element
        /// with the same name holds plain text.
        /// </summary>
        [XmlElement(Type=typeof(Comment), ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CommentCollection __CommentCollection;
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
        [XmlIgnore]
        public CommentCollection CommentCollection { get { return __CommentCollection; } set { __CommentCollection = value; } }
        private IEnumerator _CommentEnumerator;
        /// <summary>
        /// Cached on first read and shared by all callers; it returns null while the comment list
        /// is null.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CommentEnumerator { get { if (__CommentCollection == null) return null; return _CommentEnumerator ?? (_CommentEnumerator = __CommentCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// Holds the ServReq elements repeated inside a ServReport.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ServReqCollection : ArrayList
    {
        public ServReq Add(ServReq obj) { base.Add(obj); return obj; }
        public new ServReq this[int index] { get { return (ServReq)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<ServReq> GetEnumerator() { foreach (ServReq item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Has no members: each Spec element in an Investigation is written empty, and its content is
    /// dropped on read.
    /// </summary>
    [Serializable]
    public class Spec
    {
    }

    /// <summary>
    /// Holds the memberless Spec items of an Investigation.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SpecCollection : ArrayList
    {
        public Spec Add(Spec obj) { base.Add(obj); return obj; }
        public new Spec this[int index] { get { return (Spec)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Spec> GetEnumerator() { foreach (Spec item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A typed list of SubLocation items, built the same way as the other collections.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SubLocationCollection : ArrayList
    {
        public SubLocation Add(SubLocation obj) { base.Add(obj); return obj; }
        public new SubLocation this[int index] { get { return (SubLocation)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<SubLocation> GetEnumerator() { foreach (SubLocation item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Has no members, so TextResult's TextCode elements keep nothing of their content when read.
    /// </summary>
    [Serializable]
    public class TextCode
    {
    }

    /// <summary>
    /// Holds the TextCode items of a TextResult.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class TextCodeCollection : ArrayList
    {
        public TextCode Add(TextCode obj) { base.Add(obj); return obj; }
        public new TextCode this[int index] { get { return (TextCode)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<TextCode> GetEnumerator() { foreach (TextCode item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A typed list of TextInfo items, built the same way as the other collections.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class TextInfoCollection : ArrayList
    {
        public TextInfo Add(TextInfo obj) { base.Add(obj); return obj; }
        public new TextInfo this[int index] { get { return (TextInfo)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<TextInfo> GetEnumerator() { foreach (TextInfo item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A text result: a heading code, a unit text, coded texts and any number of text values.
    /// </summary>
    [Serializable]
    public class TextResult
    {
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        [XmlElement(ElementName="Unit", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Unit;
        [XmlIgnore]
        public IEnumerator TextCodeEnumerator;
        [XmlElement(Type=typeof(TextCode), ElementName="TextCode", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TextCodeCollection __TextCodeCollection;
        /// <summary>
        /// A string array marked XmlElement writes one TextResultValue element per entry and reads
        /// them all back into a new array; a null array writes none. Being an array, it cannot be
        /// appended to in place, so adding a value means assigning a longer array. This is the one
        /// element here with no IsNullable setting.
        /// </summary>
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified)]
        public string[] __TextResultValue;
        /// <summary>
        /// A get-only property of type object that returns the same array, or null. Callers cast it
        /// back to string[], and XmlIgnore keeps it out of the output.
        /// </summary>
        [XmlIgnore]
        public object TextResultValue { get { return __TextResultValue; } }
        /// <summary>
        /// A caller-owned enumerator field, not linked to __TextResultValue.
        /// </summary>
        [XmlIgnore]
        public IEnumerator TextResultValueEnumerator;
        [XmlIgnore]
        public TextCodeCollection TextCodeCollection { get { return __TextCodeCollection; } set { __TextCodeCollection = value; } }
    }

    /// <summary>
    /// A typed list of URL items, built the same way as AdditionalIdCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class URLCollection : ArrayList
    {
        public URL Add(URL obj) { base.Add(obj); return obj; }
        public new URL this[int index] { get { return (URL)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<URL> GetEnumerator() { foreach (URL item in (ArrayList)this) yield return item; }
    }

}
