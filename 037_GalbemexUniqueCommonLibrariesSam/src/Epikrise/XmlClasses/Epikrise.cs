// The content classes of the discharge summary (Epikrise 2006-09-23) that EpikriseHandler reads and writes; for the
// handler's uses (the fields it sets and reads, the parent interfaces it targets). Element names are the field names
// without "__".
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.XmlClasses
{
    /// <summary>
    /// An AdditionalId holds a coded type and the id text. Inst keeps these in its AdditionalId
    /// list and walks them through IAdditionalIdCollectionParent.
    /// </summary>
    [Serializable]
    public class AdditionalId
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
    }

    /// <summary>
    /// This list and each list class after it follow one pattern. A typed Add returns its argument
    /// for chaining, and a new indexer and a new GetEnumerator hide ArrayList's versions. The
    /// hiding works only on a variable of this type, so through an ArrayList, IList or IEnumerable
    /// reference the untyped base members run. ArrayList.Add(object) also stays callable, so an
    /// item of another type can get in, and the typed indexer or enumerator then throws
    /// InvalidCastException when it reaches that item.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AdditionalIdCollection : ArrayList
    {
        public AdditionalId Add(AdditionalId obj) { base.Add(obj); return obj; }
        /// <summary>
        /// The getter's cast throws InvalidCastException for a stored item of another type, while
        /// the setter accepts only AdditionalId at compile time. An index outside 0 to Count-1
        /// throws from ArrayList, for example index 2 on a list of two items.
        /// </summary>
        public new AdditionalId this[int index] { get { return (AdditionalId)base[index]; } set { base[index] = value; } }
        /// <summary>
        /// Casting this to ArrayList makes the foreach use ArrayList's own enumerator, because
        /// without the cast the loop would call this method again and recurse without end. The
        /// iterator is lazy: nothing runs until the first MoveNext, and each item is cast only when
        /// it is reached. A foreach over a variable of this type picks this method, which gives the
        /// loop variable its type. The iterator's Reset throws NotSupportedException.
        /// </summary>
        public new System.Collections.Generic.IEnumerator<AdditionalId> GetEnumerator() { foreach (AdditionalId item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Patient holds this class through IAddressParent. Type, County, Country and CityDistr are
    /// coded CS values, and StreetAdr, PostalCode and City are text. Each null field is left out of
    /// the XML.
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
    /// Event lists these in __AssRequestCollection. Event.AssRequestEnum is the caller's plain
    /// field for walking them and is not created from the list.
    /// </summary>
    [Serializable]
    public class AssRequest
    {
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(CS), ElementName="MsgType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __MsgType;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class AssRequestCollection : ArrayList
    {
        public AssRequest Add(AssRequest obj) { base.Add(obj); return obj; }
        public new AssRequest this[int index] { get { return (AssRequest)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<AssRequest> GetEnumerator() { foreach (AssRequest item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// This is a list of the shared CV type, and ClinInv.Spec and Modifier.Value use it. Each item
    /// is written as its own element under the field's element name.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CVCollection : ArrayList
    {
        public CV Add(CV obj) { base.Add(obj); return obj; }
        public new CV this[int index] { get { return (CV)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CV> GetEnumerator() { foreach (CV item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class ClinInv
    {
        /// <summary>
        /// Id and Spec are both CV values, so only the element name tells them apart.
        /// </summary>
        [XmlElement(Type=typeof(CV), ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Id;
        /// <summary>
        /// SpecEnum is a plain field that the caller sets. It is neither created from
        /// __SpecCollection nor reset with it, and ClinInv has no wrapper property for that list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator SpecEnum;
        [XmlElement(Type=typeof(CV), ElementName="Spec", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CVCollection __SpecCollection;
    }

    /// <summary>
    /// CodedComment, CodedDescr, DiagComment and Diagnosis each wrap one CV named Concept. The
    /// wrapper's element name carries the meaning, so using one class in place of another puts the
    /// same value under a different element.
    /// </summary>
    [Serializable]
    public class CodedComment
    {
        [XmlElement(Type=typeof(CV), ElementName="Concept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Concept;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CodedCommentCollection : ArrayList
    {
        public CodedComment Add(CodedComment obj) { base.Add(obj); return obj; }
        public new CodedComment this[int index] { get { return (CodedComment)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<CodedComment> GetEnumerator() { foreach (CodedComment item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class CodedDescr
    {
        [XmlElement(Type=typeof(CV), ElementName="Concept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Concept;
    }

    /// <summary>
    /// Event holds these through ICommentCollectionParent. ReasonAsText has the same two fields in
    /// the same order, while Result declares Heading first, so its elements come out in the
    /// opposite order.
    /// </summary>
    [Serializable]
    public class Comment
    {
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class CommentCollection : ArrayList
    {
        public Comment Add(Comment obj) { base.Add(obj); return obj; }
        public new Comment this[int index] { get { return (Comment)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Comment> GetEnumerator() { foreach (Comment item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class Content
    {
        /// <summary>
        /// XmlAnyElement collects every child element of Content as a raw XmlElement on read and
        /// writes those nodes back as they are. There is no typed model, so callers build or read
        /// that XML themselves. A null array writes an empty Content element whenever the Content
        /// object itself is set.
        /// </summary>
        [XmlAnyElement]
        public System.Xml.XmlElement[] Any;
    }

    /// <summary>
    /// A CopyDest has a Role, CopyDestRole entries and an HCP, and ServRprt lists these in
    /// __CopyDestCollection. Only the HCP has a wrapper property, which serves IHCPParent.
    /// </summary>
    [Serializable]
    public class CopyDest : IHCPParent
    {
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        /// <summary>
        /// This is a plain field that the caller sets and is not tied to __CopyDestRoleCollection.
        /// Because it is XmlIgnore, its position among the fields does not affect the XML.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestRoleEnum;
        /// <summary>
        /// The declared order puts Role first, then the CopyDestRole elements, then Hcp, because
        /// the serializer writes members in the order they are declared.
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
    /// No parent interface targets this list, so code fills CopyDest.__CopyDestRoleCollection
    /// directly. The three values are all coded CS fields.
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
    /// This is one of the result slots a ResultItem can carry, alongside TextResult, Interval and
    /// NumResult.
    /// </summary>
    [Serializable]
    public class DateResult
    {
        [XmlElement(Type=typeof(TS), ElementName="DateResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __DateResultValue;
    }

    /// <summary>
    /// A Dept belongs to an Inst, which walks these through DeptEnumerator and can restart that
    /// walk with ResetDeptEnumerator. Type and TypeId are coded values, while Name and Id are text.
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

    [Serializable]
    public class DiagComment
    {
        [XmlElement(Type=typeof(CV), ElementName="Concept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Concept;
    }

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
        public new System.Collections.Generic.IEnumerator<Diagnosis> GetEnumerator() { foreach (Diagnosis item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// XmlRoot sets the document element name to Message, so the class name never appears in the
    /// XML. ServRprt is declared first, so it is written before Type, MsgVersion, MIGversion,
    /// GenDate and MsgId.
    /// </summary>
    [Serializable, XmlRoot(ElementName="Message", IsNullable=false)]
    public class Epikrise : ConvertToTypeBase
    {
        /// <summary>
        /// None of the root fields has a wrapper property or a parent interface, so code reads and
        /// sets these __ fields directly.
        /// </summary>
        [XmlElement(Type=typeof(ServRprt), ElementName="ServRprt", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServRprt __ServRprt;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(ElementName="MsgVersion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgVersion;
        [XmlElement(ElementName="MIGversion", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MIGversion;
        [XmlElement(Type=typeof(TS), ElementName="GenDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __GenDate;
        [XmlElement(ElementName="MsgId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgId;
    }

    /// <summary>
    /// An Event can hold further Events in __EventCollection, so events form a tree, and a cycle
    /// where an event can reach itself makes XmlSerializer throw. Event implements
    /// IEventCollectionParent just as ServRprt does, so the same code can put new events either at
    /// the top of the report or inside another event.
    /// </summary>
    [Serializable]
    public class Event : IEventCollectionParent, IReportedEventParent, IRelServProviderCollectionParent, ICommentCollectionParent
    {
        // the related service providers and the comments of the event (EpikriseHandler.AddRelServProviderTarget and
        // AddCommentTarget with the event on top)
        [XmlElement(Type=typeof(RelServProvider), ElementName="RelServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RelServProviderCollection __RelServProviderCollection;
        /// <summary>
        /// The setter replaces the list but keeps any enumerator already cached below. The list
        /// should therefore be assigned before RelServProviderEnumerator is first read, or the
        /// cursor will keep walking the earlier list.
        /// </summary>
        [XmlIgnore]
        public RelServProviderCollection RelServProviderCollection { get { return __RelServProviderCollection; } set { __RelServProviderCollection = value; } }
        private IEnumerator _RelServProviderEnumerator;
        [XmlIgnore]
        public IEnumerator RelServProviderEnumerator { get { if (__RelServProviderCollection == null) return null; return _RelServProviderEnumerator ?? (_RelServProviderEnumerator = __RelServProviderCollection.GetEnumerator()); } }
        [XmlElement(Type=typeof(Comment), ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CommentCollection __CommentCollection;
        [XmlIgnore]
        public CommentCollection CommentCollection { get { return __CommentCollection; } set { __CommentCollection = value; } }
        private IEnumerator _CommentEnum;
        /// <summary>
        /// This is the same lazy, shared cursor as RelServProviderEnumerator, here over the
        /// comments. It is null while __CommentCollection is null and keeps walking the first list
        /// it was made from.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CommentEnum { get { if (__CommentCollection == null) return null; return _CommentEnum ?? (_CommentEnum = __CommentCollection.GetEnumerator()); } }
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(CS), ElementName="Recipient", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Recipient;
        [XmlElement(Type=typeof(CS), ElementName="Priority", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Priority;
        [XmlElement(Type=typeof(CS), ElementName="AdmOutcome", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __AdmOutcome;
        [XmlElement(Type=typeof(PQ), ElementName="ExpDuration", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __ExpDuration;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        /// <summary>
        /// ReportedEvent has a wrapper property and IReportedEventParent. PlannedEvent and Service
        /// have neither, so they are set through their fields.
        /// </summary>
        [XmlElement(Type=typeof(ReportedEvent), ElementName="ReportedEvent", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReportedEvent __ReportedEvent;
        [XmlElement(Type=typeof(PlannedEvent), ElementName="PlannedEvent", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PlannedEvent __PlannedEvent;
        [XmlElement(Type=typeof(Service), ElementName="Service", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Service __Service;
        [XmlElement(Type=typeof(AssRequest), ElementName="AssRequest", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AssRequestCollection __AssRequestCollection;
        /// <summary>
        /// AssRequestEnum, EventLocationEnum, InfItemEnum and CodedCommentEnum are plain fields
        /// that the caller sets and keeps. Unlike the cached enumerators of this class, none of
        /// them is created from its list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AssRequestEnum;
        /// <summary>
        /// This field is declared before its list, but because it is XmlIgnore it has no effect on
        /// the element order.
        /// </summary>
        [XmlIgnore]
        public IEnumerator EventLocationEnum;
        [XmlElement(Type=typeof(EventLocation), ElementName="EventLocation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public EventLocationCollection __EventLocationCollection;
        /// <summary>
        /// Nested events are declared after EventLocation and before InfItem, so in the XML the
        /// child Event elements sit between those two groups.
        /// </summary>
        [XmlElement(Type=typeof(Event), ElementName="Event", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public EventCollection __EventCollection;
        [XmlIgnore]
        public IEnumerator InfItemEnum;
        [XmlElement(Type=typeof(InfItem), ElementName="InfItem", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfItemCollection __InfItemCollection;
        [XmlIgnore]
        public IEnumerator CodedCommentEnum;
        [XmlElement(Type=typeof(CodedComment), ElementName="CodedComment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CodedCommentCollection __CodedCommentCollection;
        [XmlIgnore]
        public EventCollection EventCollection { get { return __EventCollection; } set { __EventCollection = value; } }
        private IEnumerator _EventEnumerator;
        /// <summary>
        /// This cursor over the nested events works like RelServProviderEnumerator. It is also what
        /// IEventCollectionParent returns for an Event.
        /// </summary>
        [XmlIgnore]
        public IEnumerator EventEnumerator { get { if (__EventCollection == null) return null; return _EventEnumerator ?? (_EventEnumerator = __EventCollection.GetEnumerator()); } }
        [XmlIgnore]
        public ReportedEvent ReportedEvent { get { return __ReportedEvent; } set { __ReportedEvent = value; } }
    }

    /// <summary>
    /// ServRprt uses this list for top-level events, and Event uses it for nested ones.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class EventCollection : ArrayList
    {
        public Event Add(Event obj) { base.Add(obj); return obj; }
        public new Event this[int index] { get { return (Event)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Event> GetEnumerator() { foreach (Event item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// An EventLocation has start and end times, a coded role and one Location, and that Location
    /// can in turn list SubLocation entries.
    /// </summary>
    [Serializable]
    public class EventLocation
    {
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
        [XmlElement(Type=typeof(Location), ElementName="Location", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Location __Location;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class EventLocationCollection : ArrayList
    {
        public EventLocation Add(EventLocation obj) { base.Add(obj); return obj; }
        public new EventLocation this[int index] { get { return (EventLocation)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<EventLocation> GetEnumerator() { foreach (EventLocation item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// An HCP has a slot for an Inst and a slot for an HCProf, each reached through a wrapper
    /// property and through IInstParent or IHCProfParent. Requester, ServProvider, CopyDest and
    /// RelServProvider each hold one HCP through IHCPParent, so code that fills an HCP works the
    /// same way under any of them.
    /// </summary>
    [Serializable]
    public class HCP : IHCProfParent, IInstParent
    {
        /// <summary>
        /// MedSpecialty and the two party ids are declared before Inst and HCProf, so they are
        /// written first.
        /// </summary>
        [XmlElement(Type=typeof(CV), ElementName="MedSpecialty", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MedSpecialty;
        [XmlElement(ElementName="PartyIdByRequester", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PartyIdByRequester;
        [XmlElement(ElementName="PartyIdByServProv", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PartyIdByServProv;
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
    /// An Inst lists HCPerson entries. An HCPerson has Name, Id and a coded TypeId, which are
    /// HCProf's fields without Type and Position.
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

    /// <summary>
    /// The declared order of Type, Position, Name, Id and TypeId sets the XML order. Position is a
    /// CV, while Type and TypeId are CS values.
    /// </summary>
    [Serializable]
    public class HCProf
    {
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(Type=typeof(CV), ElementName="Position", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Position;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
    }

    /// <summary>
    /// Each parent interface names where a child is stored, so internal code can attach or walk a
    /// child without knowing the parent class. The collection interfaces expose a read-only
    /// enumerator, which the implementing classes build lazily from the list. Inst implements this
    /// one.
    /// </summary>
    internal interface IAdditionalIdCollectionParent
    {
        IEnumerator AdditionalIdEnumerator { get; }
        AdditionalIdCollection AdditionalIdCollection { get; set; }
    }

    /// <summary>
    /// Patient implements this interface.
    /// </summary>
    internal interface IAddressParent
    {
        Address Address { get; set; }
    }

    /// <summary>
    /// Event implements this interface.
    /// </summary>
    internal interface ICommentCollectionParent
    {
        IEnumerator CommentEnum { get; }
        CommentCollection CommentCollection { get; set; }
    }

    /// <summary>
    /// Inst implements this interface and also offers ResetDeptEnumerator outside it, because
    /// nothing in the interface can restart the walk.
    /// </summary>
    internal interface IDeptCollectionParent
    {
        DeptCollection DeptCollection { get; set; }
        IEnumerator DeptEnumerator { get; }
    }

    /// <summary>
    /// ServRprt and Event both implement this interface.
    /// </summary>
    internal interface IEventCollectionParent
    {
        EventCollection EventCollection { get; set; }
        IEnumerator EventEnumerator { get; }
    }

    /// <summary>
    /// CopyDest, RelServProvider, Requester and ServProvider implement this interface, each through
    /// a Hcp property over its __Hcp field.
    /// </summary>
    internal interface IHCPParent
    {
        HCP Hcp { get; set; }
    }

    /// <summary>
    /// Inst implements this interface.
    /// </summary>
    internal interface IHCPersonCollectionParent
    {
        HCPersonCollection HCPersonCollection { get; set; }
        IEnumerator HCPersonEnumerator { get; }
    }

    /// <summary>
    /// HCP implements this interface.
    /// </summary>
    internal interface IHCProfParent
    {
        HCProf HCProf { get; set; }
    }

    /// <summary>
    /// HCP implements this interface.
    /// </summary>
    internal interface IInstParent
    {
        Inst Inst { get; set; }
    }

    internal interface IModifierCollectionParent
    {
        IEnumerator ModifierEnum { get; }
        ModifierCollection ModifierCollection { get; set; }
    }

    internal interface IPatRelHCPCollectionParent
    {
        PatRelHCPCollection PatRelHCPCollection { get; set; }
        IEnumerator PatRelHCPEnumerator { get; }
    }

    /// <summary>
    /// ServRprt implements this interface.
    /// </summary>
    internal interface IPatientParent
    {
        Patient Patient { get; set; }
    }

    internal interface IPatientRelPartyCollectionParent
    {
        PatientRelPartyCollection PatientRelPartyCollection { get; set; }
        IEnumerator PatientRelPartyEnumerator { get; }
    }

    /// <summary>
    /// Event implements this interface.
    /// </summary>
    internal interface IRelServProviderCollectionParent
    {
        RelServProviderCollection RelServProviderCollection { get; set; }
        IEnumerator RelServProviderEnumerator { get; }
    }

    /// <summary>
    /// Event implements this interface.
    /// </summary>
    internal interface IReportedEventParent
    {
        ReportedEvent ReportedEvent { get; set; }
    }

    /// <summary>
    /// ServRprt implements this interface.
    /// </summary>
    internal interface IRequesterParent
    {
        Requester Requester { get; set; }
    }

    /// <summary>
    /// ServRprt implements this interface.
    /// </summary>
    internal interface IServProviderParent
    {
        ServProvider ServProvider { get; set; }
    }

    /// <summary>
    /// ServRprt implements this interface, with a cursor built lazily like EventEnumerator.
    /// </summary>
    internal interface IServReqCollectionParent
    {
        ServReqCollection ServReqCollection { get; set; }
        IEnumerator ServReqEnumerator { get; }
    }

    internal interface ITeleAddressCollectionParent
    {
        /// <summary>
        /// The list type here is URLCollection, exposed under the name TeleAddressCollection.
        /// </summary>
        IEnumerator TeleAddressEnumerator { get; }
        URLCollection TeleAddressCollection { get; set; }
    }

    internal interface ITextCodeCollectionParent
    {
        IEnumerator TextCodeEnumerator { get; }
        TextCodeCollection TextCodeCollection { get; set; }
    }

    /// <summary>
    /// An InfItem belongs to an Event. It has dates, a coded type, and slots for a ResultItem, a
    /// Medication and an Observation. Nothing here limits how many of those slots are set, and each
    /// null one is left out.
    /// </summary>
    [Serializable]
    public class InfItem
    {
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
        [XmlElement(Type=typeof(Medication), ElementName="Medication", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Medication __Medication;
        [XmlElement(Type=typeof(Observation), ElementName="Observation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Observation __Observation;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class InfItemCollection : ArrayList
    {
        public InfItem Add(InfItem obj) { base.Add(obj); return obj; }
        public new InfItem this[int index] { get { return (InfItem)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<InfItem> GetEnumerator() { foreach (InfItem item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Inst implements three collection parents. Each list's enumerator is built from the list on
    /// its first read and then cached, as in Event.
    /// </summary>
    [Serializable]
    public class Inst : IAdditionalIdCollectionParent, IDeptCollectionParent, IHCPersonCollectionParent
    {
        // the persons of the institution (EpikriseHandler.AddHCPersonTarget with the institution on top)
        [XmlElement(Type=typeof(HCPerson), ElementName="HCPerson", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCPersonCollection __HCPersonCollection;
        [XmlIgnore]
        public HCPersonCollection HCPersonCollection { get { return __HCPersonCollection; } set { __HCPersonCollection = value; } }
        private IEnumerator _HCPersonEnumerator;
        /// <summary>
        /// This cursor is shared and built once, and it is null while there is no HCPerson list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator HCPersonEnumerator { get { if (__HCPersonCollection == null) return null; return _HCPersonEnumerator ?? (_HCPersonEnumerator = __HCPersonCollection.GetEnumerator()); } }
        [XmlElement(Type=typeof(CS), ElementName="TypeId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeId;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        /// <summary>
        /// The AdditionalId elements come between Id and Name in the XML, following the declared
        /// order.
        /// </summary>
        [XmlElement(Type=typeof(AdditionalId), ElementName="AdditionalId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdditionalIdCollection __AdditionalIdCollection;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        [XmlElement(Type=typeof(Dept), ElementName="Dept", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DeptCollection __DeptCollection;
        /// <summary>Starts the walk over the departments again.</summary>
        public void ResetDeptEnumerator() { _DeptEnumerator = null; }
        [XmlIgnore]
        public AdditionalIdCollection AdditionalIdCollection { get { return __AdditionalIdCollection; } set { __AdditionalIdCollection = value; } }
        private IEnumerator _AdditionalIdEnumerator;
        /// <summary>
        /// This works like the other cached cursors, and IAdditionalIdCollectionParent returns it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AdditionalIdEnumerator { get { if (__AdditionalIdCollection == null) return null; return _AdditionalIdEnumerator ?? (_AdditionalIdEnumerator = __AdditionalIdCollection.GetEnumerator()); } }
        [XmlIgnore]
        public DeptCollection DeptCollection { get { return __DeptCollection; } set { __DeptCollection = value; } }
        /// <summary>
        /// Only ResetDeptEnumerator clears this field. The next DeptEnumerator read then builds a
        /// fresh cursor at the start, over whatever list DeptCollection holds at that point. This
        /// takes the place of Reset, which the cached iterator does not support.
        /// </summary>
        private IEnumerator _DeptEnumerator;
        /// <summary>
        /// This is null without a list. For example, after two MoveNext calls on a three-item list,
        /// calling ResetDeptEnumerator and then reading this again starts over from the first item.
        /// </summary>
        [XmlIgnore]
        public IEnumerator DeptEnumerator { get { if (__DeptCollection == null) return null; return _DeptEnumerator ?? (_DeptEnumerator = __DeptCollection.GetEnumerator()); } }
    }

    /// <summary>
    /// An Interval is a pair of PQ bounds used by ResultItem. Either bound may be null and is then
    /// left out.
    /// </summary>
    [Serializable]
    public class Interval
    {
        [XmlElement(Type=typeof(PQ), ElementName="Low", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __Low;
        [XmlElement(Type=typeof(PQ), ElementName="High", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __High;
    }

    [Serializable]
    public class Location
    {
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
        /// <summary>
        /// SubLocationEnum is a plain field that the caller sets, and it is not created from
        /// __SubLocationCollection.
        /// </summary>
        [XmlIgnore]
        public IEnumerator SubLocationEnum;
        [XmlElement(Type=typeof(SubLocation), ElementName="SubLocation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SubLocationCollection __SubLocationCollection;
    }

    /// <summary>
    /// DrugId, DosageCoded, Form and RouteOfAdm are CV codes. The durations, quantity and dose are
    /// PQ values, and DosageText and Comment are free text.
    /// </summary>
    [Serializable]
    public class Medication
    {
        [XmlElement(Type=typeof(CV), ElementName="DrugId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __DrugId;
        [XmlElement(Type=typeof(CV), ElementName="DosageCoded", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __DosageCoded;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        [XmlElement(Type=typeof(CV), ElementName="Form", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Form;
        [XmlElement(Type=typeof(CV), ElementName="RouteOfAdm", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __RouteOfAdm;
        [XmlElement(Type=typeof(PQ), ElementName="IntendedDuration", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __IntendedDuration;
        [XmlElement(Type=typeof(PQ), ElementName="QuantitySupplied", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __QuantitySupplied;
        [XmlElement(Type=typeof(PQ), ElementName="UnitDose", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __UnitDose;
        [XmlElement(ElementName="DosageText", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DosageText;
    }

    [Serializable]
    public class Modifier
    {
        [XmlElement(Type=typeof(CS), ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Name;
        /// <summary>
        /// ValueCollection wraps __ValueCollection, but ValueEnum is a plain field that is not
        /// derived from that list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ValueEnum;
        [XmlElement(Type=typeof(CV), ElementName="Value", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CVCollection __ValueCollection;
        [XmlIgnore]
        public CVCollection ValueCollection { get { return __ValueCollection; } set { __ValueCollection = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ModifierCollection : ArrayList
    {
        public Modifier Add(Modifier obj) { base.Add(obj); return obj; }
        public new Modifier this[int index] { get { return (Modifier)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<Modifier> GetEnumerator() { foreach (Modifier item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A NumResult pairs a PQ value with a coded ArithmeticComp, and each part is left out when
    /// null.
    /// </summary>
    [Serializable]
    public class NumResult
    {
        [XmlElement(Type=typeof(PQ), ElementName="NumResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __NumResultValue;
        [XmlElement(Type=typeof(CS), ElementName="ArithmeticComp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ArithmeticComp;
    }

    /// <summary>
    /// An Observation has free-text Description and Comment and a coded CodedDescr.
    /// </summary>
    [Serializable]
    public class Observation
    {
        [XmlElement(ElementName="Description", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Description;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(CodedDescr), ElementName="CodedDescr", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CodedDescr __CodedDescr;
    }

    /// <summary>
    /// PatRelHCP entries are listed by PatRelHCPCollection and are reachable through
    /// IPatRelHCPCollectionParent where a class implements it.
    /// </summary>
    [Serializable]
    public class PatRelHCP
    {
        [XmlElement(Type=typeof(CS), ElementName="Relation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Relation;
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PatRelHCPCollection : ArrayList
    {
        public PatRelHCP Add(PatRelHCP obj) { base.Add(obj); return obj; }
        public new PatRelHCP this[int index] { get { return (PatRelHCP)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<PatRelHCP> GetEnumerator() { foreach (PatRelHCP item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// ServRprt holds the Patient through IPatientParent. Only Address comes through an interface.
    /// PatientPrecautionCollection has a wrapper property, but its enumerator is a plain field that
    /// the caller keeps.
    /// </summary>
    [Serializable]
    public class Patient : IAddressParent
    {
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
        [XmlElement(ElementName="OffId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OffId;
        [XmlElement(Type=typeof(CS), ElementName="TypeOffId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeOffId;
        [XmlIgnore]
        public IEnumerator PatientPrecautionEnumerator;
        [XmlElement(Type=typeof(PatientPrecaution), ElementName="PatientPrecaution", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PatientPrecautionCollection __PatientPrecautionCollection;
        /// <summary>
        /// Address is declared last, so it is written after the precautions.
        /// </summary>
        [XmlElement(Type=typeof(Address), ElementName="Address", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlIgnore]
        public Address Address { get { return __Address; } set { __Address = value; } }
        [XmlIgnore]
        public PatientPrecautionCollection PatientPrecautionCollection { get { return __PatientPrecautionCollection; } set { __PatientPrecautionCollection = value; } }
    }

    /// <summary>
    /// A PatientPrecaution holds the precaution as text together with its start and end times.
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
        public new System.Collections.Generic.IEnumerator<PatientPrecaution> GetEnumerator() { foreach (PatientPrecaution item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// A PatientRelParty holds a coded relation plus a name and an id as text.
    /// </summary>
    [Serializable]
    public class PatientRelParty
    {
        [XmlElement(Type=typeof(CS), ElementName="Relation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Relation;
        [XmlElement(ElementName="Name", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Name;
        [XmlElement(ElementName="RelPartyOffId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __RelPartyOffId;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PatientRelPartyCollection : ArrayList
    {
        public PatientRelParty Add(PatientRelParty obj) { base.Add(obj); return obj; }
        public new PatientRelParty this[int index] { get { return (PatientRelParty)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<PatientRelParty> GetEnumerator() { foreach (PatientRelParty item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Event holds this only through its field. It mixes text, PQ, CS and TS values, and
    /// TransportArr adds one more level.
    /// </summary>
    [Serializable]
    public class PlannedEvent
    {
        [XmlElement(ElementName="Advice", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Advice;
        [XmlElement(ElementName="Preparation", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Preparation;
        [XmlElement(ElementName="CommentExpDuration", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __CommentExpDuration;
        [XmlElement(Type=typeof(PQ), ElementName="ExpectedDelay", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __ExpectedDelay;
        [XmlElement(Type=typeof(CS), ElementName="AdviceSentTo", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __AdviceSentTo;
        [XmlElement(Type=typeof(TS), ElementName="ScheduledDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ScheduledDate;
        [XmlElement(Type=typeof(TS), ElementName="PlanningDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __PlanningDate;
        [XmlElement(ElementName="PlanComment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PlanComment;
        [XmlElement(Type=typeof(CS), ElementName="StatusOfPlan", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __StatusOfPlan;
        [XmlElement(Type=typeof(CS), ElementName="PlanningStage", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __PlanningStage;
        [XmlElement(Type=typeof(TransportArr), ElementName="TransportArr", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TransportArr __TransportArr;
    }

    /// <summary>
    /// ServReq lists these in __ReasonAsTextCollection, which has a wrapper property.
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
    /// A RefDoc is listed in ServRprt.__RefDocCollection. It can carry raw XML in Content, a
    /// FileReference text, or both, since nothing here chooses between them.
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
    /// Event lists these. Hcp is declared first, so its element comes before Relation and Role.
    /// </summary>
    [Serializable]
    public class RelServProvider : IHCPParent
    {
        // the provider itself (EpikriseHandler.AddHCPTarget with the relation on top)
        [XmlElement(Type=typeof(HCP), ElementName="Hcp", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public HCP __Hcp;
        [XmlIgnore]
        public HCP Hcp { get { return __Hcp; } set { __Hcp = value; } }
        [XmlElement(Type=typeof(CS), ElementName="Relation", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Relation;
        [XmlElement(Type=typeof(CS), ElementName="Role", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Role;
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class RelServProviderCollection : ArrayList
    {
        public RelServProvider Add(RelServProvider obj) { base.Add(obj); return obj; }
        public new RelServProvider this[int index] { get { return (RelServProvider)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<RelServProvider> GetEnumerator() { foreach (RelServProvider item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Event reaches this through IReportedEventParent. It holds only a start time and an end time.
    /// </summary>
    [Serializable]
    public class ReportedEvent
    {
        [XmlElement(Type=typeof(TS), ElementName="StartDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __StartDateTime;
        [XmlElement(Type=typeof(TS), ElementName="EndDateTime", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __EndDateTime;
    }

    /// <summary>
    /// Requester and ServProvider have the same fields and both implement IHCPParent, so only the
    /// element name under ServRprt tells them apart.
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
    /// This has the same fields as Comment and ReasonAsText, but Heading is declared first, so its
    /// element comes before TextResultValue.
    /// </summary>
    [Serializable]
    public class Result
    {
        [XmlElement(Type=typeof(CS), ElementName="Heading", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Heading;
        [XmlElement(ElementName="TextResultValue", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TextResultValue;
    }

    /// <summary>
    /// A ResultItem has slots for TextResult, Interval, NumResult and DateResult, plus ClinInv and
    /// DiagComment. Any combination of them may be set, and each null one is omitted.
    /// </summary>
    [Serializable]
    public class ResultItem
    {
        [XmlElement(Type=typeof(CS), ElementName="DevResultInd", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __DevResultInd;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
        [XmlElement(Type=typeof(TS), ElementName="InvDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __InvDate;
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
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
        [XmlElement(Type=typeof(DiagComment), ElementName="DiagComment", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DiagComment __DiagComment;
    }

    /// <summary>
    /// V and DN are plain text here rather than a CS value.
    /// </summary>
    [Serializable]
    public class Role
    {
        [XmlElement(ElementName="V", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __V;
        [XmlElement(ElementName="DN", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DN;
    }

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
    /// ServReq implements no parent interface. ReasonAsText has a wrapper property, while both
    /// enumerators are plain fields that the caller sets.
    /// </summary>
    [Serializable]
    public class ServReq
    {
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(TS), ElementName="ReceiptDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ReceiptDate;
        [XmlElement(ElementName="ReqComment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ReqComment;
        [XmlElement(ElementName="MsgDescr", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgDescr;
        [XmlElement(ElementName="Id", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;
        [XmlIgnore]
        public IEnumerator ReasonAsTextEnumerator;
        [XmlElement(Type=typeof(ReasonAsText), ElementName="ReasonAsText", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReasonAsTextCollection __ReasonAsTextCollection;
        [XmlIgnore]
        public IEnumerator DiagnosisEnumerator;
        [XmlElement(Type=typeof(Diagnosis), ElementName="Diagnosis", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DiagnosisCollection __DiagnosisCollection;
        [XmlIgnore]
        public ReasonAsTextCollection ReasonAsTextCollection { get { return __ReasonAsTextCollection; } set { __ReasonAsTextCollection = value; } }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ServReqCollection : ArrayList
    {
        public ServReq Add(ServReq obj) { base.Add(obj); return obj; }
        public new ServReq this[int index] { get { return (ServReq)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<ServReq> GetEnumerator() { foreach (ServReq item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// ServRprt is the report body under Epikrise. Events and referrals get lazily cached cursors
    /// as in Event, while CopyDest and RefDoc have only plain enumerator fields. Patient, Requester
    /// and ServProvider have wrapper properties behind their parent interfaces.
    /// </summary>
    [Serializable]
    public class ServRprt : IPatientParent, IRequesterParent, IServProviderParent, IServReqCollectionParent, IEventCollectionParent
    {
        // the event(s) the report tells of (EpikriseHandler.AddEventTarget with the report on top)
        [XmlElement(Type=typeof(Event), ElementName="Event", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public EventCollection __EventCollection;
        /// <summary>
        /// The setter keeps an already cached EventEnumerator, so a list assigned after the first
        /// read is not walked.
        /// </summary>
        [XmlIgnore]
        public EventCollection EventCollection { get { return __EventCollection; } set { __EventCollection = value; } }
        private IEnumerator _EventEnumerator;
        [XmlIgnore]
        public IEnumerator EventEnumerator { get { if (__EventCollection == null) return null; return _EventEnumerator ?? (_EventEnumerator = __EventCollection.GetEnumerator()); } }
        // the referral(s) the report answers (EpikriseHandler.AddServReqTarget/TargetNextServReq with the report on top)
        [XmlElement(Type=typeof(ServReq), ElementName="ServReq", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServReqCollection __ServReqCollection;
        [XmlIgnore]
        public ServReqCollection ServReqCollection { get { return __ServReqCollection; } set { __ServReqCollection = value; } }
        private IEnumerator _ServReqEnumerator;
        /// <summary>
        /// This is null without a list, and otherwise it is one shared cursor over the referrals,
        /// built on first read.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ServReqEnumerator { get { if (__ServReqCollection == null) return null; return _ServReqEnumerator ?? (_ServReqEnumerator = __ServReqCollection.GetEnumerator()); } }
        [XmlElement(Type=typeof(CS), ElementName="ServType", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __ServType;
        [XmlElement(Type=typeof(TS), ElementName="IssueDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __IssueDate;
        [XmlElement(Type=typeof(TS), ElementName="ApprDate", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TS __ApprDate;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        [XmlElement(Type=typeof(CS), ElementName="Priority", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Priority;
        [XmlElement(Type=typeof(CS), ElementName="Ack", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Ack;
        [XmlElement(ElementName="MsgDescr", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MsgDescr;
        [XmlElement(ElementName="ServProvId", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ServProvId;
        /// <summary>
        /// CopyDestEnumerator and RefDocEnumerator are plain fields that the caller keeps and that
        /// are not created from their lists.
        /// </summary>
        [XmlIgnore]
        public IEnumerator CopyDestEnumerator;
        [XmlElement(Type=typeof(CopyDest), ElementName="CopyDest", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CopyDestCollection __CopyDestCollection;
        [XmlIgnore]
        public IEnumerator RefDocEnumerator;
        [XmlElement(Type=typeof(RefDoc), ElementName="RefDoc", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RefDocCollection __RefDocCollection;
        /// <summary>
        /// ServProvider, Requester and Patient are declared last, so they are written after the
        /// lists, in that order.
        /// </summary>
        [XmlElement(Type=typeof(ServProvider), ElementName="ServProvider", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ServProvider __ServProvider;
        [XmlElement(Type=typeof(Requester), ElementName="Requester", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Requester __Requester;
        [XmlElement(Type=typeof(Patient), ElementName="Patient", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Patient __Patient;
        [XmlIgnore]
        public Patient Patient { get { return __Patient; } set { __Patient = value; } }
        [XmlIgnore]
        public Requester Requester { get { return __Requester; } set { __Requester = value; } }
        [XmlIgnore]
        public ServProvider ServProvider { get { return __ServProvider; } set { __ServProvider = value; } }
    }

    /// <summary>
    /// A Service holds two CV codes and a coded AdmCat, and Event holds it only through its field.
    /// </summary>
    [Serializable]
    public class Service
    {
        [XmlElement(Type=typeof(CV), ElementName="MedSpecialty", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MedSpecialty;
        [XmlElement(Type=typeof(CS), ElementName="AdmCat", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __AdmCat;
        [XmlElement(Type=typeof(CV), ElementName="ServId", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ServId;
    }

    /// <summary>
    /// Spec has no members, so an instance is written as an empty element.
    /// </summary>
    [Serializable]
    public class Spec
    {
    }

    [Serializable]
    public class SubLocation
    {
        [XmlElement(ElementName="Place", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Place;
        [XmlElement(Type=typeof(CS), ElementName="Type", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;
    }

    /// <summary>
    /// This list follows the typed pattern of the lists above, and Location holds it without a
    /// wrapper property.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class SubLocationCollection : ArrayList
    {
        public SubLocation Add(SubLocation obj) { base.Add(obj); return obj; }
        public new SubLocation this[int index] { get { return (SubLocation)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<SubLocation> GetEnumerator() { foreach (SubLocation item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// TeleAddress has no members, so an instance is written as an empty element.
    /// </summary>
    [Serializable]
    public class TeleAddress
    {
    }

    [Serializable]
    public class TextCode
    {
    }

    /// <summary>
    /// The items have no members, so each is written as an empty TextCode element and only their
    /// number carries information.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class TextCodeCollection : ArrayList
    {
        public TextCode Add(TextCode obj) { base.Add(obj); return obj; }
        public new TextCode this[int index] { get { return (TextCode)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<TextCode> GetEnumerator() { foreach (TextCode item in (ArrayList)this) yield return item; }
    }

    [Serializable]
    public class TextResult
    {
        [XmlElement(Type=typeof(Result), ElementName="Result", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Result __Result;
    }

    /// <summary>
    /// A TransportArr has coded Responsibility, Status and EscortRequired, a CV requirement and a
    /// free-text Comment.
    /// </summary>
    [Serializable]
    public class TransportArr
    {
        [XmlElement(Type=typeof(CS), ElementName="Responsibility", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Responsibility;
        [XmlElement(Type=typeof(CS), ElementName="Status", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        [XmlElement(Type=typeof(CV), ElementName="TransportRequirement", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TransportRequirement;
        [XmlElement(Type=typeof(CS), ElementName="EscortRequired", IsNullable=false, Form=XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __EscortRequired;
        [XmlElement(ElementName="Comment", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Comment;
    }

    /// <summary>
    /// This is a list of URL values typed like the other lists, and ITeleAddressCollectionParent
    /// exposes it as TeleAddressCollection.
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class URLCollection : ArrayList
    {
        public URL Add(URL obj) { base.Add(obj); return obj; }
        public new URL this[int index] { get { return (URL)base[index]; } set { base[index] = value; } }
        public new System.Collections.Generic.IEnumerator<URL> GetEnumerator() { foreach (URL item in (ArrayList)this) yield return item; }
    }

    /// <summary>
    /// Value has no members, so an instance is written as an empty element.
    /// </summary>
    [Serializable]
    public class Value
    {
    }

}
