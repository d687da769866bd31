/*
 * Maps one XML root element to a C# object and back. The public double-underscore fields are what
 * XmlSerializer reads and writes, element by element, in two XML namespaces. The XmlIgnore'd
 * properties give callers a view with no nulls by creating an empty object or collection on first
 * read. IssueDate is the only value field, and its writes go through setters that also raise the
 * Specified flag, which decides whether the date is emitted. The ArrayList subclasses at the end
 * add typed Add, Insert, Remove and indexer members, so callers avoid casting items by hand.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

using TI=Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2;
using CS=Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS;
using CV=Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses;

/// <summary>
/// Root type for the Henvisning element, with IsNullable=false on the root, so a null instance is
/// not written as an xsi:nil root. Each serialized member has an XmlIgnore'd property of the same
/// name without underscores, and callers should use that property, not the field.
/// </summary>
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlRootAttribute(ElementName="Henvisning", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
public class Henvisning : ConvertToTypeBase, ITypeInnholdIMeldingParent, IAnsvarForRapportCollectionParent {
    /// <summary>
    /// The fields are public because XmlSerializer only binds public members; EditorBrowsable
    /// Advanced only hides them from default IntelliSense listings. Once the field is non-null,
    /// IsNullable=false makes the serializer write a ServType element and never an xsi:nil one.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="ServType", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public CS? __ServType;
    
    /// <summary>
    /// DataType dateTime writes the value as xs:dateTime, with the offset taken from the DateTime's
    /// Kind; IssueDateUtc relies on that Kind.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(ElementName="IssueDate", DataType="dateTime", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public System.DateTime __IssueDate;
    
    /// <summary>
    /// XmlSerializer pairs a member named XSpecified with member X, so __IssueDate is written only
    /// while this is true, and it is set to true when IssueDate is read in. The IssueDate setters
    /// below raise it, and nothing in this class lowers it.
    /// </summary>
    [System.Xml.Serialization.XmlIgnoreAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public bool __IssueDateSpecified;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="PaymentCat", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public CS? __PaymentCat;
    
    [System.Xml.Serialization.XmlElementAttribute(ElementName="ReqComment", DataType="string", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public string? __ReqComment;
    
    [System.Xml.Serialization.XmlElementAttribute(ElementName="DocumentId", DataType="string", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public string? __DocumentId;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(CS), ElementName="BasisForHealthServices", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public CS? __BasisForHealthServices;
    
    /// <summary>
    /// From here to Legemiddelgjennomgang the elements are qualified with the poKomponent
    /// namespace, not the henvisning namespace, so the XML prefix changes for these children.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.TilleggsopplysningPasient), ElementName="TilleggsopplysningPasient", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public TI.TilleggsopplysningPasient? __TilleggsopplysningPasient;
    
    /// <summary>
    /// The field is an ArrayList subclass, so Type tells the serializer the item type for each
    /// repeated ParorendeForesatt element; the items are written inline, with no wrapper element,
    /// and an empty collection writes nothing.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.ParorendeForesatt), ElementName="ParorendeForesatt", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public ParorendeForesattCollection __ParorendeForesattCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.TilknyttetEnhet), ElementName="TilknyttetEnhet", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public TilknyttetEnhetCollection __TilknyttetEnhetCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.KontaktpersonHelsepersonell), ElementName="KontaktpersonHelsepersonell", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public KontaktpersonHelsepersonellCollection __KontaktpersonHelsepersonellCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.AnsvarForRapport), ElementName="AnsvarForRapport", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public AnsvarForRapportCollection __AnsvarForRapportCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.SendtDokument), ElementName="SendtDokument", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public SendtDokumentCollection __SendtDokumentCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.TypeInnholdIMelding), ElementName="TypeInnholdIMelding", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public TI.TypeInnholdIMelding? __TypeInnholdIMelding;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.InfoAssistertKommunikasjon), ElementName="InfoAssistertKommunikasjon", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public InfoAssistertKommunikasjonCollection __InfoAssistertKommunikasjonCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.OpplysningerOmIndividuellPlan), ElementName="OpplysningerOmIndividuellPlan", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public TI.OpplysningerOmIndividuellPlan? __OpplysningerOmIndividuellPlan;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.PasientrelatertKontaktperson), ElementName="PasientrelatertKontaktperson", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public PasientrelatertKontaktpersonCollection __PasientrelatertKontaktpersonCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(TI.Legemiddelgjennomgang), ElementName="Legemiddelgjennomgang", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public TI.Legemiddelgjennomgang? __Legemiddelgjennomgang;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(PatientPrecaution), ElementName="PatientPrecaution", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public PatientPrecautionCollection __PatientPrecautionCollection;
    
    /// <summary>
    /// This collection field is declared nullable, unlike the others, but its property still
    /// creates an empty collection on first read, so callers of InfItemCollection never see null.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(InfItem), ElementName="InfItem", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public InfItemCollection? __InfItemCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(ReasonAsText), ElementName="ReasonAsText", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public ReasonAsTextCollection __ReasonAsTextCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Diagnosis), ElementName="Diagnosis", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public DiagnosisCollection __DiagnosisCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(ReqServ), ElementName="ReqServ", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public ReqServ? __ReqServ;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Comment), ElementName="Comment", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public CommentCollection __CommentCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(VurderingAvHenvisning), ElementName="VurderingAvHenvisning", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public VurderingAvHenvisning? __VurderingAvHenvisning;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Pakkeforlop), ElementName="Pakkeforlop", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public PakkeforlopCollection __PakkeforlopCollection;
    
    [System.Xml.Serialization.XmlElementAttribute(Type=typeof(Consent), ElementName="Consent", Form=System.Xml.Schema.XmlSchemaForm.Qualified, IsNullable=false, Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public ConsentCollection __ConsentCollection;

    /// <summary>
    /// Cache for the enumerator property below, passed by ref so CollectionHelper.GetEnumerator can
    /// keep state here between reads; each enumerator property has its own cache field.
    /// </summary>
    System.Collections.IEnumerator? _reasonAsTextEnum;
    /// <summary>
    /// Reads ReasonAsTextCollection through its property, so the first use creates an empty
    /// collection if none exists yet.
    /// </summary>
    [System.Xml.Serialization.XmlIgnore]
    public System.Collections.IEnumerator ReasonAsTextEnumerator => CollectionHelper.GetEnumerator(ReasonAsTextCollection, ref _reasonAsTextEnum);
    System.Collections.IEnumerator? _diagnosisEnum;
    [System.Xml.Serialization.XmlIgnore]
    public System.Collections.IEnumerator DiagnosisEnumerator => CollectionHelper.GetEnumerator(DiagnosisCollection, ref _diagnosisEnum);
    /// <summary>
    /// Enumerator cache for AnsvarForRapportCollectionEnum, handled like the two caches above.
    /// </summary>
    System.Collections.IEnumerator? _ansvarForRapportEnum;

    [System.Xml.Serialization.XmlIgnore]
    public System.Collections.IEnumerator AnsvarForRapportCollectionEnum => CollectionHelper.GetEnumerator(this.AnsvarForRapportCollection, ref _ansvarForRapportEnum);
    /// <summary>
    /// Exposed as a plain ArrayList rather than the typed collection. Unlike the other accessors,
    /// the getter creates nothing and returns the field as it stands, which is null until it is
    /// assigned or filled by deserialization.
    /// </summary>
    [System.Xml.Serialization.XmlIgnore]
    public System.Collections.ArrayList AnsvarForRapportCollection
    {
        get => __AnsvarForRapportCollection;
        // Hands the incoming list and the field by ref to CollectionHelper.Copy, so that helper,
        // not this setter, decides how __AnsvarForRapportCollection ends up from value.
        set => CollectionHelper.Copy<AnsvarForRapportCollection>(value, ref __AnsvarForRapportCollection);
    }

    [System.Xml.Serialization.XmlIgnore]
    public CS ServType
    {
        // The ??= means that merely reading ServType leaves a non-null CS in the field, after
        // which the serializer writes a ServType element even if nothing was filled in. Test the
        // field, not the property, to see whether one is present.
        get => __ServType ??= new CS();
        set => __ServType = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public System.DateTime IssueDate
    {
        // Returns the raw value, which after construction is the local time the object was created
        // unless the setters or the deserializer have changed it.
        get => __IssueDate;
        // Stores the value with its Kind unchanged and raises __IssueDateSpecified, so any
        // assignment, even of the current value, makes the element appear in the output.
        set
        {
            __IssueDate = value;
            __IssueDateSpecified = true;
        }
    }

    [System.Xml.Serialization.XmlIgnore]
    public System.DateTime IssueDateUtc
    {
        // ToUniversalTime treats a Local or Unspecified value as local time and returns a Utc
        // value unchanged. For example, 13:00 Local on a machine at UTC+1 reads back as 12:00 Utc.
        get => __IssueDate.ToUniversalTime();
        set
        {
            // Stores local time, so the field keeps a Local Kind and is written with the machine's
            // offset. ToLocalTime treats an Unspecified input as UTC, so 12:00 Unspecified at
            // UTC+1 is stored as 13:00 Local.
            __IssueDate=value.ToLocalTime();
            __IssueDateSpecified=true;
        }
    }

    [System.Xml.Serialization.XmlIgnore]
    public CS PaymentCat
    {
        // Same lazy creation as ServType: a read leaves a PaymentCat element to be serialized.
        get => __PaymentCat ??= new CS();
        set => __PaymentCat = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public string? ReqComment
    {
        // Plain pass-through with no lazy default, so null means the ReqComment element is left
        // out.
        get => __ReqComment;
        set => __ReqComment = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public string? DocumentId
    {
        get => __DocumentId;
        set => __DocumentId = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public CS BasisForHealthServices
    {
        get => __BasisForHealthServices ??= new CS();
        set => __BasisForHealthServices = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public TI.TilleggsopplysningPasient TilleggsopplysningPasient
    {
        // Creates an empty TilleggsopplysningPasient on first read; from then on it is serialized
        // in the poKomponent namespace.
        get => __TilleggsopplysningPasient ??= new TI.TilleggsopplysningPasient();
        set => __TilleggsopplysningPasient = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public ParorendeForesattCollection ParorendeForesattCollection
    {
        // The collection expression [] builds an empty ParorendeForesattCollection. Creating it
        // costs nothing in the output, because an empty inline collection writes no elements,
        // unlike the single-object properties.
        get => __ParorendeForesattCollection ??= [];
        set => __ParorendeForesattCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public TilknyttetEnhetCollection TilknyttetEnhetCollection
    {
        get => __TilknyttetEnhetCollection ??= [];
        set => __TilknyttetEnhetCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public KontaktpersonHelsepersonellCollection KontaktpersonHelsepersonellCollection
    {
        get => __KontaktpersonHelsepersonellCollection ??= [];
        set => __KontaktpersonHelsepersonellCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public SendtDokumentCollection SendtDokumentCollection
    {
        get => __SendtDokumentCollection ??= [];
        set => __SendtDokumentCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public TI.TypeInnholdIMelding TypeInnholdIMelding
    {
        // Lazy creation as with the other single objects; this type is also part of the
        // ITypeInnholdIMeldingParent interface this class implements.
        get => __TypeInnholdIMelding ??= new TI.TypeInnholdIMelding();
        set => __TypeInnholdIMelding = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public InfoAssistertKommunikasjonCollection InfoAssistertKommunikasjonCollection
    {
        get => __InfoAssistertKommunikasjonCollection ??= [];
        set => __InfoAssistertKommunikasjonCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public TI.OpplysningerOmIndividuellPlan OpplysningerOmIndividuellPlan
    {
        get => __OpplysningerOmIndividuellPlan ??= new TI.OpplysningerOmIndividuellPlan();
        set => __OpplysningerOmIndividuellPlan = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public PasientrelatertKontaktpersonCollection PasientrelatertKontaktpersonCollection
    {
        get => __PasientrelatertKontaktpersonCollection ??= [];
        set => __PasientrelatertKontaktpersonCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public TI.Legemiddelgjennomgang Legemiddelgjennomgang
    {
        get => __Legemiddelgjennomgang ??= new TI.Legemiddelgjennomgang();
        set => __Legemiddelgjennomgang = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public PatientPrecautionCollection PatientPrecautionCollection
    {
        get => __PatientPrecautionCollection ??= [];
        set => __PatientPrecautionCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public InfItemCollection InfItemCollection
    {
        get => __InfItemCollection ??= [];
        set => __InfItemCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public ReasonAsTextCollection ReasonAsTextCollection
    {
        // ReasonAsTextEnumerator reads through this getter, so the enumerator and this property
        // share the same collection instance.
        get => __ReasonAsTextCollection ??= [];
        set => __ReasonAsTextCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public DiagnosisCollection DiagnosisCollection
    {
        get => __DiagnosisCollection ??= [];
        set => __DiagnosisCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public ReqServ ReqServ
    {
        // After this getter is read once, ReqServ is written as an element even if it is still
        // empty.
        get => __ReqServ ??= new ReqServ();
        set => __ReqServ = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public CommentCollection CommentCollection
    {
        get => __CommentCollection ??= [];
        set => __CommentCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public VurderingAvHenvisning VurderingAvHenvisning
    {
        // Lazy creation, so reading VurderingAvHenvisning leaves an element to be serialized.
        get => __VurderingAvHenvisning ??= new VurderingAvHenvisning();
        set => __VurderingAvHenvisning = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public PakkeforlopCollection PakkeforlopCollection
    {
        get => __PakkeforlopCollection ??= [];
        set => __PakkeforlopCollection = value;
    }

    [System.Xml.Serialization.XmlIgnore]
    public ConsentCollection ConsentCollection
    {
        get => __ConsentCollection ??= [];
        set => __ConsentCollection = value;
    }

    /// <summary>
    /// XmlSerializer calls this parameterless constructor before filling the fields, so the default
    /// below is overwritten whenever the XML contains IssueDate.
    /// </summary>
    public Henvisning()
    {
        // Only the value gets a default. __IssueDateSpecified stays false, so a new object writes
        // no IssueDate until IssueDate or IssueDateUtc is assigned.
        __IssueDate=System.DateTime.Now;
    }
}

/// <summary>
/// Typed ArrayList of CV items. The members below only cast, so items added through the untyped
/// ArrayList API are not checked here.
/// </summary>
[System.SerializableAttribute()]
[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
public class CVCollection : System.Collections.ArrayList {
    /// <summary>
    /// Returns the same instance it was given, so a caller can append and then keep filling that
    /// object.
    /// </summary>
    public CV Add(CV obj) {
        base.Add(obj);
        return obj;
    }

    /// <summary>
    /// Creates a default CV, appends it and returns it, so it is part of the list before the caller
    /// sets any of its data.
    /// </summary>
    public CV Add() {
        return Add(new CV());
    }

    /// <summary>
    /// Follows ArrayList.Insert: index may run from 0 to Count, and Count appends at the end.
    /// </summary>
    public void Insert(int index, CV obj) {
        base.Insert(index, obj);
    }

    /// <summary>
    /// Follows ArrayList.Remove: it takes out the first item that Equals obj and does nothing if
    /// none matches.
    /// </summary>
    public void Remove(CV obj) {
        base.Remove(obj);
    }

    /// <summary>
    /// Hides the untyped indexer with a cast, so an item of another type, put in through the base
    /// ArrayList, makes this getter throw InvalidCastException.
    /// </summary>
    public new CV this[int index] {
        get => (CV)base[index];
        set => base[index] = value;
    }
}

/// <summary>
/// Typed list used by Henvisning.CommentCollection. Its items are serialized inline as Comment
/// elements in the henvisning namespace.
/// </summary>
[System.SerializableAttribute()]
[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
public class CommentCollection : System.Collections.ArrayList {
    /// <summary>
    /// Appends and returns obj, so a new Comment can be built in place after it has been added.
    /// </summary>
    public Comment Add(Comment obj) {
        base.Add(obj);
        return obj;
    }

    /// <summary>
    /// Adds a default Comment at the end of the list and returns it.
    /// </summary>
    public Comment Add() {
        return Add(new Comment());
    }

    public void Insert(int index, Comment obj) {
        base.Insert(index, obj);
    }

    public void Remove(Comment obj) {
        base.Remove(obj);
    }

    /// <summary>
    /// Casts on read, so only Comment instances can be read back through this indexer.
    /// </summary>
    public new Comment this[int index] {
        get => (Comment)base[index];
        set => base[index] = value;
    }
}

/// <summary>
/// Typed list behind Henvisning.InfItemCollection, with the same members and casting rules as
/// CommentCollection.
/// </summary>
[System.SerializableAttribute()]
[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
public class InfItemCollection : System.Collections.ArrayList {
    public InfItem Add(InfItem obj) {
        base.Add(obj);
        return obj;
    }

    /// <summary>
    /// Appends a new default InfItem and returns it for the caller to fill.
    /// </summary>
    public InfItem Add() {
        return Add(new InfItem());
    }

    public void Insert(int index, InfItem obj) {
        base.Insert(index, obj);
    }

    /// <summary>
    /// Removes only the first InfItem that matches obj; a missing item leaves the list unchanged.
    /// </summary>
    public void Remove(InfItem obj) {
        base.Remove(obj);
    }

    public new InfItem this[int index] {
        get => (InfItem)base[index];
        set => base[index] = value;
    }
}

/// <summary>
/// Typed ArrayList of DatoMottakOgVurdering items, built the same way as the other collections in
/// this file.
/// </summary>
[System.SerializableAttribute()]
[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
public class DatoMottakOgVurderingCollection : System.Collections.ArrayList {
    public DatoMottakOgVurdering Add(DatoMottakOgVurdering obj) {
        base.Add(obj);
        return obj;
    }

    /// <summary>
    /// Creates, appends and returns a default DatoMottakOgVurdering.
    /// </summary>
    public DatoMottakOgVurdering Add() {
        return Add(new DatoMottakOgVurdering());
    }

    public void Insert(int index, DatoMottakOgVurdering obj) {
        base.Insert(index, obj);
    }

    public void Remove(DatoMottakOgVurdering obj) {
        base.Remove(obj);
    }

    /// <summary>
    /// The setter stores whatever it is given at an existing index; an index below 0 or at or past
    /// Count throws ArgumentOutOfRangeException.
    /// </summary>
    public new DatoMottakOgVurdering this[int index] {
        get => (DatoMottakOgVurdering)base[index];
        set => base[index] = value;
    }
}
