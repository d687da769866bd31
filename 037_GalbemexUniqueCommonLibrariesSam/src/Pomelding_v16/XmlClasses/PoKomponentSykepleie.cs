// The PO component 1.6 nursing documentation (Sykepleierdokumentasjon: information from the nurse, the agreement on
// giving medicines with its instructions, measures taken and recommended, goals) and the parent interfaces that
// poKomponentHandlerBase's members target; for those members in the Legemidler and Cave classes' form (a list keeps
// its reading position). The medical-information message's root carries it.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses
{
    /// <summary>
    /// Lets code fill or read the nursing documentation on any parent through one read-write
    /// property. In the shown code only OverforingMedisinskeOpplysninger implements it, and its
    /// setter replaces the field that XmlSerializer writes.
    /// </summary>
    public interface ISykepleierdokumentasjonParent
    {
        Sykepleierdokumentasjon Sykepleierdokumentasjon { get; set; }
    }

    /// <summary>
    /// Implemented here by Sykepleierdokumentasjon. A value set through this interface lands in the
    /// field serialized as InfoAvtaleOmLegemiddeladm, and setting it to null removes that element
    /// from the output.
    /// </summary>
    public interface IInfoAvtaleOmLegemiddeladmParent
    {
        InfoAvtaleOmLegemiddeladm InfoAvtaleOmLegemiddeladm { get; set; }
    }

    /// <summary>
    /// Pairs a read-write list with an enumerator built from it. Sykepleierdokumentasjon implements
    /// both from one backing field, so replacing the list through the setter changes which list is
    /// handed to the helper on the next enumerator read.
    /// </summary>
    public interface IAnbefaltVidereTiltakCollectionParent
    {
        AnbefaltVidereTiltakCollection AnbefaltVidereTiltakCollection { get; set; }
        IEnumerator AnbefaltVidereTiltakEnum { get; }
    }

    public partial class OverforingMedisinskeOpplysninger : ISykepleierdokumentasjonParent
    {
        /// <summary>
        /// XmlSerializer writes elements in the order reflection lists the members, and C# leaves
        /// member order across partial declarations of one class undefined. So where this element
        /// falls relative to InfoIPLOSrelevantInformasjon and MedisinskfagligeOpplysninger is not
        /// fixed by the source.
        /// </summary>
        [XmlElement(Type = typeof(Sykepleierdokumentasjon), ElementName = "Sykepleierdokumentasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Sykepleierdokumentasjon __Sykepleierdokumentasjon;
        /// <summary>
        /// XmlIgnore keeps the property from being serialized a second time next to its field. The
        /// getter and setter touch only the field, so a value set here is what gets written.
        /// </summary>
        [XmlIgnore]
        public Sykepleierdokumentasjon Sykepleierdokumentasjon { get { return __Sykepleierdokumentasjon; } set { __Sykepleierdokumentasjon = value; } }
    }

    /// <summary>The nursing documentation.</summary>
    [Serializable]
    public partial class Sykepleierdokumentasjon : IInfoAvtaleOmLegemiddeladmParent, IAnbefaltVidereTiltakCollectionParent
    {
        /// <summary>
        /// No wrapper property or parent interface covers this member, so callers assign the field
        /// directly. Left null, the InfoFraSykepleier element is omitted.
        /// </summary>
        [XmlElement(Type = typeof(InfoFraSykepleier), ElementName = "InfoFraSykepleier", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoFraSykepleier __InfoFraSykepleier;
        [XmlElement(Type = typeof(InfoAvtaleOmLegemiddeladm), ElementName = "InfoAvtaleOmLegemiddeladm", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoAvtaleOmLegemiddeladm __InfoAvtaleOmLegemiddeladm;
        [XmlIgnore]
        public InfoAvtaleOmLegemiddeladm InfoAvtaleOmLegemiddeladm { get { return __InfoAvtaleOmLegemiddeladm; } set { __InfoAvtaleOmLegemiddeladm = value; } }
        /// <summary>
        /// This is a flat list. Because XmlElement sits on an ArrayList field, each item is written
        /// as its own IverksatteTiltak element directly under Sykepleierdokumentasjon, with no
        /// wrapping list element. On reading, each such element is added to the list. Items must be
        /// IverksatteTiltak instances, the only type mapped to this name, or writing fails.
        /// </summary>
        [XmlElement(Type = typeof(IverksatteTiltak), ElementName = "IverksatteTiltak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public IverksatteTiltakCollection __IverksatteTiltakCollection;
        /// <summary>
        /// Holds the enumerator between reads of IverksatteTiltakEnum. Being private, it is never
        /// seen by XmlSerializer, which handles only public members.
        /// </summary>
        private IEnumerator _iverksatteTiltakEnum;
        /// <summary>
        /// Computed on every read by CollectionHelper.GetEnumerator, which receives the list and
        /// this object's cached enumerator by ref, so it can keep or replace the cached one. This
        /// list has no wrapper property, so it is reached through the field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator IverksatteTiltakEnum => CollectionHelper.GetEnumerator(__IverksatteTiltakCollection, ref _iverksatteTiltakEnum);
        /// <summary>
        /// Uses the same flat mapping as the list above: each item is one AnbefaltVidereTiltak
        /// element, written in list order.
        /// </summary>
        [XmlElement(Type = typeof(AnbefaltVidereTiltak), ElementName = "AnbefaltVidereTiltak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnbefaltVidereTiltakCollection __AnbefaltVidereTiltakCollection;
        private IEnumerator _anbefaltVidereTiltakEnum;
        [XmlIgnore]
        public AnbefaltVidereTiltakCollection AnbefaltVidereTiltakCollection { get { return __AnbefaltVidereTiltakCollection; } set { __AnbefaltVidereTiltakCollection = value; } }
        /// <summary>
        /// Assigning a new list through the property leaves _anbefaltVidereTiltakEnum unchanged.
        /// The next read hands the helper the new list together with the previously cached
        /// enumerator.
        /// </summary>
        [XmlIgnore]
        public IEnumerator AnbefaltVidereTiltakEnum => CollectionHelper.GetEnumerator(__AnbefaltVidereTiltakCollection, ref _anbefaltVidereTiltakEnum);
        /// <summary>
        /// Each goal is one InfoMaalForventetRes element in list order, mapped the same flat way.
        /// It has a wrapper property and an enumerator but no parent interface in the shown code.
        /// </summary>
        [XmlElement(Type = typeof(InfoMaalForventetRes), ElementName = "InfoMaalForventetRes", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoMaalForventetResCollection __InfoMaalForventetResCollection;
        private IEnumerator _infoMaalForventetResEnum;
        [XmlIgnore]
        public InfoMaalForventetResCollection InfoMaalForventetResCollection { get { return __InfoMaalForventetResCollection; } set { __InfoMaalForventetResCollection = value; } }
        [XmlIgnore]
        public IEnumerator InfoMaalForventetResEnum => CollectionHelper.GetEnumerator(__InfoMaalForventetResCollection, ref _infoMaalForventetResEnum);
    }

    /// <summary>Information from the nurse.</summary>
    [Serializable]
    public class InfoFraSykepleier
    {
        /// <summary>
        /// Left null, the OpplysningerRelevantOppfolging element is omitted, and a non-null
        /// InfoFraSykepleier then serializes as an empty element.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerRelevantOppfolging), ElementName = "OpplysningerRelevantOppfolging", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerRelevantOppfolging __OpplysningerRelevantOppfolging;
    }

    /// <summary>What matters for the follow-up: dressings, help with medicines, changed function.</summary>
    [Serializable]
    public class OpplysningerRelevantOppfolging
    {
        /// <summary>
        /// A bool cannot be null, so presence is carried by the Specified field below.
        /// XmlSerializer writes this element only when that flag is true, and sets the flag when it
        /// reads the element. A true value with the flag false is not written.
        /// </summary>
        [XmlElement(ElementName = "BandasjemateriellEngangsutstyr", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BandasjemateriellEngangsutstyr;
        /// <summary>
        /// Set this together with the value when building a message. After deserializing, false
        /// means the element was absent, not that the answer was no.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BandasjemateriellEngangsutstyrSpecified;
        /// <summary>
        /// Same value-and-flag pair as BandasjemateriellEngangsutstyr: the xs:boolean element
        /// appears only when __HjelpLegemiddeladmSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "HjelpLegemiddeladm", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HjelpLegemiddeladm;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HjelpLegemiddeladmSpecified;
        /// <summary>
        /// Strings need no flag: null omits the element, and any non-null value is written as the
        /// element's text.
        /// </summary>
        [XmlElement(ElementName = "EndringFunksjonsnivaa", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __EndringFunksjonsnivaa;
        [XmlElement(ElementName = "MerknadTilBandasjemateriell", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MerknadTilBandasjemateriell;
        [XmlElement(ElementName = "MerknadTilLegemiddeladministrering", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MerknadTilLegemiddeladministrering;
    }

    /// <summary>Information on the agreement about giving medicines.</summary>
    [Serializable]
    public class InfoAvtaleOmLegemiddeladm
    {
        /// <summary>
        /// This is the only child; when it is null, this class serializes as an empty
        /// InfoAvtaleOmLegemiddeladm element.
        /// </summary>
        [XmlElement(Type = typeof(AvtaleOmAdmLegemidler), ElementName = "AvtaleOmAdmLegemidler", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AvtaleOmAdmLegemidler __AvtaleOmAdmLegemidler;
    }

    /// <summary>The agreement about giving medicines (also multi-dose) and its instructions.</summary>
    [Serializable]
    public class AvtaleOmAdmLegemidler
    {
        /// <summary>
        /// Omitted unless __AvtaleAdmLegemidlerSpecified is true. The flag, not the bool, tells a
        /// reader whether the agreement was stated at all.
        /// </summary>
        [XmlElement(ElementName = "AvtaleAdmLegemidler", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AvtaleAdmLegemidler;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AvtaleAdmLegemidlerSpecified;
        /// <summary>
        /// Independent of the field above: each boolean has its own flag, so a message can state
        /// one without the other.
        /// </summary>
        [XmlElement(ElementName = "AvtaleAdmMultidose", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AvtaleAdmMultidose;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AvtaleAdmMultidoseSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// Null omits the AdmInstrukser element, so a message may carry the flags and the note
        /// without any instructions.
        /// </summary>
        [XmlElement(Type = typeof(AdmInstrukser), ElementName = "AdmInstrukser", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AdmInstrukser __AdmInstrukser;
    }

    /// <summary>Instructions for giving medicines: the dispensing form and special measures.</summary>
    [Serializable]
    public class AdmInstrukser
    {
        [XmlElement(Type = typeof(CS), ElementName = "Utleveringsform", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Utleveringsform;
        /// <summary>
        /// Repeated element: each CS item becomes its own SarskilteTiltak element, so the element
        /// name differs from the type name. Items of any type other than CS cannot be written.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "SarskilteTiltak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CSCollection __SarskilteTiltakCollection;
        private IEnumerator _sarskilteTiltakEnum;
        /// <summary>
        /// Like the IverksatteTiltak list, this one has no wrapper property or parent interface.
        /// Callers assign __SarskilteTiltakCollection directly and read it through this enumerator.
        /// </summary>
        [XmlIgnore]
        public IEnumerator SarskilteTiltakEnum => CollectionHelper.GetEnumerator(__SarskilteTiltakCollection, ref _sarskilteTiltakEnum);
    }

    /// <summary>A list of coded values (CS).</summary>
    [Serializable]
    public class CSCollection : ArrayList
    {
    }

    /// <summary>A measure taken.</summary>
    [Serializable]
    public partial class IverksatteTiltak
    {
    }

    /// <summary>A list of IverksatteTiltak.</summary>
    [Serializable]
    public partial class IverksatteTiltakCollection : ArrayList
    {
    }

    /// <summary>A further measure recommended.</summary>
    [Serializable]
    public partial class AnbefaltVidereTiltak
    {
    }

    /// <summary>A list of AnbefaltVidereTiltak.</summary>
    [Serializable]
    public partial class AnbefaltVidereTiltakCollection : ArrayList
    {
    }

    /// <summary>A goal and its expected result.</summary>
    [Serializable]
    public partial class InfoMaalForventetRes
    {
        /// <summary>
        /// The goal's content; null omits InnholdMaaldokument and leaves an empty
        /// InfoMaalForventetRes element.
        /// </summary>
        [XmlElement(Type = typeof(InnholdMaaldokument), ElementName = "InnholdMaaldokument", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InnholdMaaldokument __InnholdMaaldokument;
    }

    /// <summary>A list of InfoMaalForventetRes.</summary>
    [Serializable]
    public class InfoMaalForventetResCollection : ArrayList
    {
    }

    /// <summary>The goal: expected result, expected degree, description, category of personnel, dates.</summary>
    [Serializable]
    public class InnholdMaaldokument
    {
        [XmlElement(Type = typeof(CV), ElementName = "MaalForventetResultat", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __MaalForventetResultat;
        [XmlElement(Type = typeof(CV), ElementName = "ForventetGradMaaloppnaaelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __ForventetGradMaaloppnaaelse;
        [XmlElement(ElementName = "Beskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Beskrivelse;
        [XmlElement(Type = typeof(CS), ElementName = "KategoriHelsepersonell", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __KategoriHelsepersonell;
        /// <summary>
        /// Written as an xs:dateTime element only when __ForventesOppnaaddSpecified is true.
        /// DateTime has no null, so without the flag an unset date would go out as
        /// DateTime.MinValue.
        /// </summary>
        [XmlElement(ElementName = "ForventesOppnaadd", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __ForventesOppnaadd;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __ForventesOppnaaddSpecified;
        [XmlElement(ElementName = "FraDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FraDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FraDatoSpecified;
        /// <summary>
        /// FraDato and TilDato each have their own flag. Nothing here checks that TilDato comes
        /// after FraDato, so a reversed period is written as given.
        /// </summary>
        [XmlElement(ElementName = "TilDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TilDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TilDatoSpecified;
    }
}
