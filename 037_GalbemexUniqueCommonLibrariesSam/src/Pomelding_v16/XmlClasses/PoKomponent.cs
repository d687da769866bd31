// The PO component 1.6 parts about the patient and the report (additional patient information, next of kin, health-care contact persons,
// who answers for the report, documents sent, where a discharged patient went) and the parent interfaces that poKomponentHandlerBase's
// members target; for those members in the Legemidler and Cave classes' form (a list keeps its reading position). The message root carries
// them.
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
    /// Pasientlogistikk is the one class here that implements this interface and the four list
    /// interfaces below. A caller can therefore reach these parts through the interface without
    /// naming the root type.
    /// </summary>
    public interface ITilleggsopplysningPasientParent
    {
        TilleggsopplysningPasient TilleggsopplysningPasient { get; set; }
    }

    public interface IParorendeForesattCollectionParent
    {
        ArrayList ParorendeForesattCollection { get; set; }
        /// <summary>
        /// Get-only. The implementing class builds it from the list and a private cached field, so
        /// callers cannot replace it, only use what it returns.
        /// </summary>
        IEnumerator ParorendeForesattCollectionEnum { get; }
    }

    public interface IKontaktpersonHelsepersonellCollectionParent
    {
        ArrayList KontaktpersonHelsepersonellCollection { get; set; }
        IEnumerator KontaktpersonHelsepersonellCollectionEnum { get; }
    }

    public interface IAnsvarForRapportCollectionParent
    {
        ArrayList AnsvarForRapportCollection { get; set; }
        IEnumerator AnsvarForRapportCollectionEnum { get; }
    }

    public interface ISendtDokumentCollectionParent
    {
        /// <summary>
        /// Here the property and enumerator are named SendDokument, while the element and item
        /// class are SendtDokument. Pasientlogistikk satisfies this interface only through members
        /// with exactly these names, so renaming either side breaks the implementation.
        /// </summary>
        ArrayList SendDokumentCollection { get; set; }
        IEnumerator SendDokumentCollectionEnum { get; }
    }

    public partial class Pasientlogistikk : ITilleggsopplysningPasientParent, IParorendeForesattCollectionParent,
        IKontaktpersonHelsepersonellCollectionParent, IAnsvarForRapportCollectionParent, ISendtDokumentCollectionParent
    {
        /// <summary>
        /// A single optional child: a null field writes nothing. Like every element in this file,
        /// it is qualified with the 1.5 po namespace constant.
        /// </summary>
        [XmlElement(Type = typeof(TilleggsopplysningPasient), ElementName = "TilleggsopplysningPasient", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TilleggsopplysningPasient __TilleggsopplysningPasient;
        [XmlIgnore]
        public TilleggsopplysningPasient TilleggsopplysningPasient { get { return __TilleggsopplysningPasient; } set { __TilleggsopplysningPasient = value; } }
        /// <summary>
        /// XmlElement on an ArrayList with Type set writes each item as a ParorendeForesatt element
        /// directly under the root, with no wrapping list element. Repeated ParorendeForesatt
        /// elements are read back into this list as ParorendeForesatt objects. The mapping covers
        /// only that type, so only ParorendeForesatt instances belong in the list.
        /// </summary>
        [XmlElement(Type = typeof(ParorendeForesatt), ElementName = "ParorendeForesatt", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __ParorendeForesattCollection;
        /// <summary>
        /// This field is private, so XmlSerializer leaves it out. It holds the enumerator state
        /// between reads of ParorendeForesattCollectionEnum, and it is passed by ref so that
        /// CollectionHelper can store into it.
        /// </summary>
        private IEnumerator _parorendeForesattEnum;
        /// <summary>
        /// The setter replaces the list only and leaves _parorendeForesattEnum as it was. Whether
        /// the next enumerator read starts over therefore depends on CollectionHelper.
        /// </summary>
        [XmlIgnore]
        public ArrayList ParorendeForesattCollection { get { return __ParorendeForesattCollection; } set { __ParorendeForesattCollection = value; } }
        /// <summary>
        /// Every read calls CollectionHelper.GetEnumerator on the current list, passing the cached
        /// field by ref. A read is therefore not a plain field access and can alter that cached
        /// state.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ParorendeForesattCollectionEnum => CollectionHelper.GetEnumerator(__ParorendeForesattCollection, ref _parorendeForesattEnum);
        /// <summary>
        /// Repeated KontaktpersonHelsepersonell elements map into this list the same way as the
        /// next-of-kin list. Each item can also carry its own list of associated units.
        /// </summary>
        [XmlElement(Type = typeof(KontaktpersonHelsepersonell), ElementName = "KontaktpersonHelsepersonell", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __KontaktpersonHelsepersonellCollection;
        private IEnumerator _kontaktpersonHelsepersonellEnum;
        [XmlIgnore]
        public ArrayList KontaktpersonHelsepersonellCollection { get { return __KontaktpersonHelsepersonellCollection; } set { __KontaktpersonHelsepersonellCollection = value; } }
        [XmlIgnore]
        public IEnumerator KontaktpersonHelsepersonellCollectionEnum => CollectionHelper.GetEnumerator(__KontaktpersonHelsepersonellCollection, ref _kontaktpersonHelsepersonellEnum);
        [XmlElement(Type = typeof(AnsvarForRapport), ElementName = "AnsvarForRapport", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __AnsvarForRapportCollection;
        private IEnumerator _ansvarForRapportEnum;
        [XmlIgnore]
        public ArrayList AnsvarForRapportCollection { get { return __AnsvarForRapportCollection; } set { __AnsvarForRapportCollection = value; } }
        [XmlIgnore]
        public IEnumerator AnsvarForRapportCollectionEnum => CollectionHelper.GetEnumerator(__AnsvarForRapportCollection, ref _ansvarForRapportEnum);
        /// <summary>
        /// The element and item class are SendtDokument, while the property below is
        /// SendDokumentCollection. The serializer goes by this field and ElementName only, so the
        /// property name never appears in the XML.
        /// </summary>
        [XmlElement(Type = typeof(SendtDokument), ElementName = "SendtDokument", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __SendtDokumentCollection;
        private IEnumerator _sendtDokumentEnum;
        [XmlIgnore]
        public ArrayList SendDokumentCollection { get { return __SendtDokumentCollection; } set { __SendtDokumentCollection = value; } }
        [XmlIgnore]
        public IEnumerator SendDokumentCollectionEnum => CollectionHelper.GetEnumerator(__SendtDokumentCollection, ref _sendtDokumentEnum);
    }

    /// <summary>The patient's civil status, whether the patient lives alone, and language.</summary>
    [Serializable]
    public partial class TilleggsopplysningPasient
    {
        /// <summary>
        /// XmlSerializer writes this class's fields in declaration order (SivilStatus, BorAlene,
        /// Sprak), so moving a field moves its element in the output.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "SivilStatus", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __SivilStatus;
        /// <summary>
        /// A bool cannot be null, so presence is tracked by __BorAleneSpecified. The serializer
        /// pairs the two fields because that field's name is this member's name plus Specified.
        /// </summary>
        [XmlElement(ElementName = "BorAlene", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BorAlene;
        /// <summary>
        /// This must be true for BorAlene to be written: with __BorAlene = true and this false, no
        /// BorAlene element appears. On reading, a BorAlene element sets both fields; without one,
        /// both keep their default of false.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BorAleneSpecified;
        [XmlElement(Type = typeof(CS), ElementName = "Sprak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Sprak;
    }

    /// <summary>A next of kin or guardian: relation, care function, birth year of a minor, note.</summary>
    [Serializable]
    public class ParorendeForesatt
    {
        [XmlElement(Type = typeof(CS), ElementName = "Slektskap", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Slektskap;
        [XmlElement(Type = typeof(CS), ElementName = "Omsorgsfunksjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Omsorgsfunksjon;
        /// <summary>
        /// The year is held as text, not a number, so it is written and read as given, with no
        /// parsing or range check here. An empty string still writes an empty element; only null
        /// omits it.
        /// </summary>
        [XmlElement(ElementName = "FodselsarMindrearigParorende", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FodselsarMindrearigParorende;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A contact person among health personnel.</summary>
    [Serializable]
    public partial class KontaktpersonHelsepersonell
    {
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>Who answers for the report: date approved, relation, note.</summary>
    [Serializable]
    public class AnsvarForRapport
    {
        /// <summary>
        /// With DataType dateTime the value is written as an xs:dateTime, time of day included. It
        /// appears only when __GodkjentDatoSpecified is true, so an unassigned DateTime.MinValue is
        /// not sent by accident.
        /// </summary>
        [XmlElement(ElementName = "GodkjentDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __GodkjentDato;
        /// <summary>
        /// Set this after assigning __GodkjentDato. On reading, it is set from whether the element
        /// is present.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __GodkjentDatoSpecified;
        [XmlElement(Type = typeof(CV), ElementName = "TypeRelasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeRelasjon;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A document sent: which, whether, when, to whom.</summary>
    [Serializable]
    public class SendtDokument
    {
        [XmlElement(Type = typeof(CV), ElementName = "Opplysning", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Opplysning;
        /// <summary>
        /// JaNei and DatoSendt each have their own Specified flag, and each flag gates only its own
        /// element. A document can therefore be sent with an answer but no date, or with a date but
        /// no answer.
        /// </summary>
        [XmlElement(ElementName = "JaNei", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __JaNei;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __JaNeiSpecified;
        /// <summary>
        /// Written as an xs:dateTime only while __DatoSendtSpecified is true; the value alone is
        /// never enough.
        /// </summary>
        [XmlElement(ElementName = "DatoSendt", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __DatoSendt;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __DatoSendtSpecified;
        [XmlElement(Type = typeof(CV), ElementName = "TypeMottaker", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeMottaker;
        [XmlElement(ElementName = "NavnMottaker", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __NavnMottaker;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    public partial class MeldingOmUtskrevetPasient
    {
        /// <summary>
        /// A null UtskrevetTil writes no element. The destination's own fields are all optional
        /// elements in the po namespace.
        /// </summary>
        [XmlElement(Type = typeof(UtskrevetTil), ElementName = "UtskrevetTil", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public UtskrevetTil __UtskrevetTil;
    }

    /// <summary>Where a discharged patient went: the patient's state, the destination, a note.</summary>
    [Serializable]
    public class UtskrevetTil
    {
        /// <summary>
        /// Both codes are CV-typed fields that stay null unless set, and each is omitted when null.
        /// On output they appear in the order Uttilstand, UtTil, Merknad.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Uttilstand", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Uttilstand;
        [XmlElement(Type = typeof(CV), ElementName = "UtTil", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __UtTil;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }
}
