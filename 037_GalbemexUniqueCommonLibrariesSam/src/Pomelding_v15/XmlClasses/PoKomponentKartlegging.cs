// The PO component 1.5 mapping of function level, information given, assisted communication, reservations and who is
// responsible, with the parent interfaces that poKomponentHandlerBaseV15's members target; for those members in the
// Legemidler and Cave classes' form (a list keeps its reading position). No member says which part holds them: the part
// whose name fits does (the nursing documentation its mapping and the information given, the additional patient
// information the assisted communication and reservations, a goal those responsible, a measure's description the one
// responsible).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

// The assisted communication stands in PoKomponentHenvisning.cs.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// Single-child parent for the mapping of function level, implemented by
    /// Sykepleierdokumentasjon.
    /// </summary>
    public interface IInfoKartleggingFunksjonsnivaParent
    {
        InfoKartleggingFunksjonsniva InfoKartleggingFunksjonsniva { get; set; }
    }

    /// <summary>
    /// Parent with one responsible party, as Tiltaksbeskrivelse has; the list form follows.
    /// </summary>
    public interface IAnsvarligParent
    {
        Ansvarlig Ansvarlig { get; set; }
    }

    /// <summary>
    /// List parent for responsible parties, with the same list-plus-enumerator shape as the parents
    /// in the aids file.
    /// </summary>
    public interface IAnsvarligCollectionParent
    {
        AnsvarligCollection AnsvarligCollection { get; set; }
        IEnumerator AnsvarligEnum { get; }
    }

    /// <summary>
    /// The property is named InformasjonGitt but its type is InfoInformasjonGitt, the wrapper that
    /// holds the list of InformasjonGitt items.
    /// </summary>
    public interface IInfoInformasjonGittParent
    {
        InfoInformasjonGitt InformasjonGitt { get; set; }
    }

    /// <summary>
    /// List parent over an untyped ArrayList of InfoInformasjonGitt blocks, so readers cast each
    /// item.
    /// </summary>
    public interface IInfoInformasjonGittCollectionParent
    {
        ArrayList InfoInformasjonGittCollection { get; set; }
        IEnumerator InfoInformasjonGittEnum { get; }
    }

    /// <summary>
    /// Like IAssistertKommunikasjonCollectionParent, but the items are InfoAssistertKommunikasjon
    /// wrappers, each holding one AssistertKommunikasjon.
    /// </summary>
    public interface IInfoAssistertKommunikasjonCollectionParent
    {
        ArrayList InfoAssistertKommunikasjonCollection { get; set; }
        IEnumerator InfoAssistertKommunikasjonCollectionEnum { get; }
    }

    /// <summary>
    /// Lets code reach the one AssistertKommunikasjon inside an InfoAssistertKommunikasjon wrapper.
    /// </summary>
    public interface IAssistertKommunikasjonSingleParent
    {
        AssistertKommunikasjon AssistertKommunikasjon { get; set; }
    }


    /// <summary>On this interface the list itself is named InfoReservasjon.</summary>
    public interface IInfoReservasjonCollectionParent
    {
        /// <summary>
        /// Untyped ArrayList, although an InfoReservasjonCollection class exists; items must be
        /// cast to InfoReservasjon.
        /// </summary>
        ArrayList InfoReservasjon { get; set; }
        IEnumerator InfoReservasjonEnum { get; }
    }

    public partial class Sykepleierdokumentasjon : IInfoKartleggingFunksjonsnivaParent, IInfoInformasjonGittCollectionParent
    {
        /// <summary>
        /// Mapping of function level, in the Po namespace and omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(InfoKartleggingFunksjonsniva), ElementName = "InfoKartleggingFunksjonsniva", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoKartleggingFunksjonsniva __InfoKartleggingFunksjonsniva;
        /// <summary>
        /// Interface view of the field above; there is no validation, so null is accepted.
        /// </summary>
        [XmlIgnore]
        public InfoKartleggingFunksjonsniva InfoKartleggingFunksjonsniva { get { return __InfoKartleggingFunksjonsniva; } set { __InfoKartleggingFunksjonsniva = value; } }
        /// <summary>
        /// Each item is written as a repeated InfoInformasjonGitt element; items of other types
        /// fail at serialization, because the ArrayList itself accepts any object.
        /// </summary>
        [XmlElement(Type = typeof(InfoInformasjonGitt), ElementName = "InfoInformasjonGitt", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoInformasjonGittCollection;
        /// <summary>
        /// Enumerator state for InfoInformasjonGittEnum, passed by reference to
        /// CollectionHelper.GetEnumerator; it is private and therefore not serialized.
        /// </summary>
        private IEnumerator _infoInformasjonGittEnum;
        [XmlIgnore]
        public ArrayList InfoInformasjonGittCollection { get { return __InfoInformasjonGittCollection; } set { __InfoInformasjonGittCollection = value; } }
        [XmlIgnore]
        public IEnumerator InfoInformasjonGittEnum => CollectionHelper.GetEnumerator(__InfoInformasjonGittCollection, ref _infoInformasjonGittEnum);
    }

    public partial class TilleggsopplysningPasient : IInfoAssistertKommunikasjonCollectionParent, IInfoReservasjonCollectionParent
    {
        /// <summary>
        /// Assisted-communication wrappers as repeated InfoAssistertKommunikasjon elements; null
        /// writes none.
        /// </summary>
        [XmlElement(Type = typeof(InfoAssistertKommunikasjon), ElementName = "InfoAssistertKommunikasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoAssistertKommunikasjonCollection;
        private IEnumerator _infoAssistertKommunikasjonEnum;
        [XmlIgnore]
        public ArrayList InfoAssistertKommunikasjonCollection { get { return __InfoAssistertKommunikasjonCollection; } set { __InfoAssistertKommunikasjonCollection = value; } }
        /// <summary>
        /// Enumerator for the assisted-communication list; it keeps its own state apart from the
        /// reservation enumerator below.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoAssistertKommunikasjonCollectionEnum => CollectionHelper.GetEnumerator(__InfoAssistertKommunikasjonCollection, ref _infoAssistertKommunikasjonEnum);
        /// <summary>
        /// Reservations as repeated InfoReservasjon elements in the Po namespace.
        /// </summary>
        [XmlElement(Type = typeof(InfoReservasjon), ElementName = "InfoReservasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoReservasjonCollection;
        private IEnumerator _infoReservasjonEnum;
        /// <summary>
        /// The interface names this property InfoReservasjon, so it shares its name with the item
        /// type; it still returns the whole list.
        /// </summary>
        [XmlIgnore]
        public ArrayList InfoReservasjon { get { return __InfoReservasjonCollection; } set { __InfoReservasjonCollection = value; } }
        /// <summary>
        /// Built by CollectionHelper.GetEnumerator from the reservation list and
        /// _infoReservasjonEnum.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoReservasjonEnum => CollectionHelper.GetEnumerator(__InfoReservasjonCollection, ref _infoReservasjonEnum);
    }

    public partial class InfoMaalForventetRes : IAnsvarligCollectionParent
    {
        /// <summary>
        /// Responsible parties for a goal, as repeated Ansvarlig elements with no wrapper.
        /// </summary>
        [XmlElement(Type = typeof(Ansvarlig), ElementName = "Ansvarlig", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AnsvarligCollection __AnsvarligCollection;
        /// <summary>
        /// Private enumerator state for AnsvarligEnum; the serializer ignores it.
        /// </summary>
        private IEnumerator _ansvarligEnum;
        [XmlIgnore]
        public AnsvarligCollection AnsvarligCollection { get { return __AnsvarligCollection; } set { __AnsvarligCollection = value; } }
        [XmlIgnore]
        public IEnumerator AnsvarligEnum => CollectionHelper.GetEnumerator(__AnsvarligCollection, ref _ansvarligEnum);
    }

    public partial class Tiltaksbeskrivelse : IAnsvarligParent
    {
        /// <summary>
        /// A measure's description has at most one Ansvarlig element, as opposed to the list that
        /// InfoMaalForventetRes holds.
        /// </summary>
        [XmlElement(Type = typeof(Ansvarlig), ElementName = "Ansvarlig", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Ansvarlig __Ansvarlig;
        [XmlIgnore]
        public Ansvarlig Ansvarlig { get { return __Ansvarlig; } set { __Ansvarlig = value; } }
    }

    /// <summary>The mapping of function level: the overall assessment and the functions mapped.</summary>
    [Serializable]
    public class InfoKartleggingFunksjonsniva
    {
        /// <summary>
        /// Overall assessment, one nested element, omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(SamletVurderingFunksjonsniva), ElementName = "SamletVurderingFunksjonsniva", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SamletVurderingFunksjonsniva __SamletVurderingFunksjonsniva;
        /// <summary>
        /// Functions mapped, as repeated KartlagtFunksjon elements; no public property wraps this
        /// list, only the enumerator below.
        /// </summary>
        [XmlElement(Type = typeof(KartlagtFunksjon), ElementName = "KartlagtFunksjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public KartlagtFunksjonCollection __KartlagtFunksjonCollection;
        private IEnumerator _kartlagtFunksjonEnum;
        /// <summary>
        /// Read-only access to the mapped functions through CollectionHelper.GetEnumerator and
        /// _kartlagtFunksjonEnum.
        /// </summary>
        [XmlIgnore]
        public IEnumerator KartlagtFunksjonEnum => CollectionHelper.GetEnumerator(__KartlagtFunksjonCollection, ref _kartlagtFunksjonEnum);
    }

    /// <summary>The overall assessment: need of care, its assessment, a note.</summary>
    [Serializable]
    public class SamletVurderingFunksjonsniva
    {
        /// <summary>
        /// Need of care as a decimal: a value of 0 is written only while __PleietyngdeSpecified is
        /// true, so "zero" and "not stated" stay apart.
        /// </summary>
        [XmlElement(ElementName = "Pleietyngde", Form = XmlSchemaForm.Qualified, DataType = "decimal", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public decimal __Pleietyngde;
        /// <summary>
        /// Set by the serializer when Pleietyngde is read; a caller writing the value must set it
        /// too.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PleietyngdeSpecified;
        /// <summary>
        /// Free-text assessment of the need of care; null omits the element.
        /// </summary>
        [XmlElement(ElementName = "VurderingPleietyngde", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __VurderingPleietyngde;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A function mapped: the variable, its assessment, a note.</summary>
    [Serializable]
    public class KartlagtFunksjon
    {
        /// <summary>
        /// The function variable as a coded value (CV); the assessment beside it is free text.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Funksjonsvariabel", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Funksjonsvariabel;
        [XmlElement(ElementName = "Vurdering", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Vurdering;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of KartlagtFunksjon.</summary>
    [Serializable]
    public class KartlagtFunksjonCollection : ArrayList
    {
    }

    /// <summary>Who is responsible: the kind of event, its time, external or not, a note.</summary>
    [Serializable]
    public class Ansvarlig
    {
        /// <summary>
        /// Kind of event as a coded value, omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "TypeHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeHendelse;
        /// <summary>
        /// Presence of the time rests on __TidspunktForHendelseSpecified, because a DateTime cannot
        /// be null.
        /// </summary>
        [XmlElement(ElementName = "TidspunktForHendelse", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TidspunktForHendelse;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TidspunktForHendelseSpecified;
        /// <summary>
        /// Written as true or false only while __EksternSpecified is true; otherwise the element is
        /// absent and the default false carries no meaning.
        /// </summary>
        [XmlElement(ElementName = "Ekstern", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Ekstern;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EksternSpecified;
        /// <summary>
        /// Free-text note on the responsible party.
        /// </summary>
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of Ansvarlig.</summary>
    [Serializable]
    public class AnsvarligCollection : ArrayList
    {
    }

    /// <summary>Information given.</summary>
    [Serializable]
    public class InfoInformasjonGitt
    {
        /// <summary>
        /// Pieces of information given, as repeated InformasjonGitt elements directly inside the
        /// InfoInformasjonGitt element.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonGitt), ElementName = "InformasjonGitt", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonGittCollection __InformasjonGittCollection;
        private IEnumerator _informasjonGittEnum;
        /// <summary>
        /// Typed list access for callers; replacing it does not reset _informasjonGittEnum.
        /// </summary>
        [XmlIgnore]
        public InformasjonGittCollection InformasjonGittCollection { get { return __InformasjonGittCollection; } set { __InformasjonGittCollection = value; } }
        /// <summary>
        /// Enumerator built by CollectionHelper.GetEnumerator over the current list.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InformasjonGittEnum => CollectionHelper.GetEnumerator(__InformasjonGittCollection, ref _informasjonGittEnum);
    }

    /// <summary>A piece of information given: its kind, description, orally or not, date.</summary>
    [Serializable]
    public class InformasjonGitt
    {
        /// <summary>
        /// Kind of information as a coded value (CV).
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "TypeInformasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeInformasjon;
        [XmlElement(ElementName = "BeskrivelseInformasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BeskrivelseInformasjon;
        /// <summary>
        /// true means the information was given orally; as with the other flagged booleans, false
        /// is written only while __MuntligInformasjonSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "MuntligInformasjon", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MuntligInformasjon;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MuntligInformasjonSpecified;
        /// <summary>
        /// Date given; omitted unless __InformasjonGittDatoSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "InformasjonGittDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __InformasjonGittDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __InformasjonGittDatoSpecified;
    }

    /// <summary>A list of InformasjonGitt.</summary>
    [Serializable]
    public class InformasjonGittCollection : ArrayList
    {
    }

    /// <summary>Information on assisted communication.</summary>
    [Serializable]
    public class InfoAssistertKommunikasjon : IAssistertKommunikasjonSingleParent
    {
        /// <summary>
        /// Exactly one assisted-communication element per wrapper; a list of them lives on
        /// TilleggsopplysningPasient as wrappers of this type.
        /// </summary>
        [XmlElement(Type = typeof(AssistertKommunikasjon), ElementName = "AssistertKommunikasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AssistertKommunikasjon __AssistertKommunikasjon;
        /// <summary>
        /// Pass-through for IAssistertKommunikasjonSingleParent; null leaves the wrapper empty in
        /// the XML.
        /// </summary>
        [XmlIgnore]
        public AssistertKommunikasjon AssistertKommunikasjon { get { return __AssistertKommunikasjon; } set { __AssistertKommunikasjon = value; } }
    }


    /// <summary>A reservation and its wishes.</summary>
    [Serializable]
    public class InfoReservasjon
    {
        /// <summary>
        /// Wishes as repeated ReservasjonOnske elements inside one InfoReservasjon element.
        /// </summary>
        [XmlElement(Type = typeof(ReservasjonOnske), ElementName = "ReservasjonOnske", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ReservasjonOnskeCollection __ReservasjonOnskeCollection;
        /// <summary>
        /// Enumerator state for ReservasjonOnskeEnum; it is private, so it is not serialized.
        /// </summary>
        private IEnumerator _reservasjonOnskeEnum;
        /// <summary>
        /// The only non-field access to the wishes, built from the list and the stored field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator ReservasjonOnskeEnum => CollectionHelper.GetEnumerator(__ReservasjonOnskeCollection, ref _reservasjonOnskeEnum);
    }

    /// <summary>A list of InfoReservasjon.</summary>
    [Serializable]
    public class InfoReservasjonCollection : ArrayList
    {
    }

    /// <summary>A wish to reserve: what it concerns, when made and withdrawn, a note.</summary>
    [Serializable]
    public partial class ReservasjonOnske
    {
        /// <summary>
        /// What the reservation concerns, as free text; null omits it.
        /// </summary>
        [XmlElement(ElementName = "Gjelder", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Gjelder;
        /// <summary>
        /// Made date, written only while __FramsattDatoSpecified is true.
        /// </summary>
        [XmlElement(ElementName = "FramsattDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FramsattDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FramsattDatoSpecified;
        /// <summary>
        /// A wish not withdrawn leaves __TrukketTilbakeDatoSpecified false, so no withdrawn date is
        /// written even though the DateTime holds its default.
        /// </summary>
        [XmlElement(ElementName = "TrukketTilbakeDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TrukketTilbakeDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TrukketTilbakeDatoSpecified;
        /// <summary>
        /// Free-text note on the wish, left out when null.
        /// </summary>
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of ReservasjonOnske.</summary>
    [Serializable]
    public class ReservasjonOnskeCollection : ArrayList
    {
    }
}
