// The PO component 1.5 measures and assessments (Tiltaksbeskrivelse with its codes, its carrying out and its plan with
// fixed weekdays; InfoVurderinger with the assessment's content, keywords and single assessments) and the parent
// interfaces that poKomponentHandlerBaseV15's members target; for those members in the Legemidler and Cave classes' form
// (a list keeps its reading position). No member says which part holds them: the part whose name fits does (a measure
// taken holds its descriptions, a recommended measure its description, the nursing documentation its assessments, an
// assessment's content its keywords).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

// CVCollection stands in PoKomponentHenvisning.cs.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// For a parent that holds exactly one measure description; AnbefaltVidereTiltak implements it
    /// below.
    /// </summary>
    public interface ITiltaksbeskrivelseParent
    {
        Tiltaksbeskrivelse Tiltaksbeskrivelse { get; set; }
    }

    /// <summary>
    /// For a parent that holds a list of measure descriptions; IverksatteTiltak implements it, so
    /// the same Tiltaksbeskrivelse element is a single child under a recommended measure but
    /// repeatable under a measure taken.
    /// </summary>
    public interface ITiltaksbeskrivelseCollectionParent
    {
        TiltaksbeskrivelseCollection TiltaksbeskrivelseCollection { get; set; }
        /// <summary>
        /// Read-only; the implementer builds it from its own list through CollectionHelper.
        /// </summary>
        IEnumerator TiltaksbeskrivelseEnum { get; }
    }

    /// <summary>
    /// Implemented by Sykepleierdokumentasjon, which gives its assessments the same
    /// list-plus-enumerator access as its recommended measures.
    /// </summary>
    public interface IInfoVurderingerCollectionParent
    {
        InfoVurderingerCollection InfoVurderingerCollection { get; set; }
        IEnumerator InfoVurderingerEnum { get; }
    }

    /// <summary>
    /// Implemented by InnholdVurdering for its keyword list.
    /// </summary>
    public interface IStikkordCollectionParent
    {
        StikkordCollection StikkordCollection { get; set; }
        IEnumerator StikkordEnum { get; }
    }

    public partial class IverksatteTiltak : ITiltaksbeskrivelseCollectionParent
    {
        /// <summary>
        /// Repeatable: each item is written as a Tiltaksbeskrivelse element directly under
        /// IverksatteTiltak. The list is an ArrayList, so Add accepts an item that is not a
        /// Tiltaksbeskrivelse, and it only fails when the serializer writes it.
        /// </summary>
        [XmlElement(Type = typeof(Tiltaksbeskrivelse), ElementName = "Tiltaksbeskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TiltaksbeskrivelseCollection __TiltaksbeskrivelseCollection;
        private IEnumerator _tiltaksbeskrivelseEnum;
        /// <summary>
        /// Sets and returns the serialized field itself, so a list set through
        /// ITiltaksbeskrivelseCollectionParent is the one written; XmlIgnore prevents a second
        /// copy.
        /// </summary>
        [XmlIgnore]
        public TiltaksbeskrivelseCollection TiltaksbeskrivelseCollection { get { return __TiltaksbeskrivelseCollection; } set { __TiltaksbeskrivelseCollection = value; } }
        /// <summary>
        /// The backing enumerator field is passed by reference, so whatever the helper keeps there
        /// belongs to this IverksatteTiltak instance and survives between reads.
        /// </summary>
        [XmlIgnore]
        public IEnumerator TiltaksbeskrivelseEnum => CollectionHelper.GetEnumerator(__TiltaksbeskrivelseCollection, ref _tiltaksbeskrivelseEnum);
    }

    public partial class AnbefaltVidereTiltak : ITiltaksbeskrivelseParent
    {
        /// <summary>
        /// Uses the same element name as under IverksatteTiltak, but as a single field, so only one
        /// Tiltaksbeskrivelse can be held here.
        /// </summary>
        [XmlElement(Type = typeof(Tiltaksbeskrivelse), ElementName = "Tiltaksbeskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Tiltaksbeskrivelse __Tiltaksbeskrivelse;
        [XmlIgnore]
        public Tiltaksbeskrivelse Tiltaksbeskrivelse { get { return __Tiltaksbeskrivelse; } set { __Tiltaksbeskrivelse = value; } }
    }

    public partial class Sykepleierdokumentasjon : IInfoVurderingerCollectionParent
    {
        /// <summary>
        /// Each InfoVurderinger item becomes one InfoVurderinger element under
        /// Sykepleierdokumentasjon, in list order.
        /// </summary>
        [XmlElement(Type = typeof(InfoVurderinger), ElementName = "InfoVurderinger", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoVurderingerCollection __InfoVurderingerCollection;
        private IEnumerator _infoVurderingerEnum;
        [XmlIgnore]
        public InfoVurderingerCollection InfoVurderingerCollection { get { return __InfoVurderingerCollection; } set { __InfoVurderingerCollection = value; } }
        [XmlIgnore]
        public IEnumerator InfoVurderingerEnum => CollectionHelper.GetEnumerator(__InfoVurderingerCollection, ref _infoVurderingerEnum);
    }

    /// <summary>A measure: its description, category of personnel, time of evaluation, codes, carrying out and plan.</summary>
    [Serializable]
    public partial class Tiltaksbeskrivelse
    {
        /// <summary>
        /// Tiltaksbeskrivelse implements no parent interface, so its children are reached through
        /// the fields.
        /// </summary>
        [XmlElement(ElementName = "IntervensjonTiltakBeskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __IntervensjonTiltakBeskrivelse;
        [XmlElement(Type = typeof(CS), ElementName = "KategoriHelsepersonell", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __KategoriHelsepersonell;
        /// <summary>
        /// A DateTime cannot be null, so whether EvalueringTidspunkt is written rests on
        /// __EvalueringTidspunktSpecified alone.
        /// </summary>
        [XmlElement(ElementName = "EvalueringTidspunkt", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __EvalueringTidspunkt;
        /// <summary>
        /// Example: leaving this false writes no EvalueringTidspunkt even when a time was assigned;
        /// on reading it turns true only when the element was present.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EvalueringTidspunktSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
        /// <summary>
        /// One optional plan per measure; null writes no PlanlagtGjennomforingTiltak element.
        /// </summary>
        [XmlElement(Type = typeof(PlanlagtGjennomforingTiltak), ElementName = "PlanlagtGjennomforingTiltak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PlanlagtGjennomforingTiltak __PlanlagtGjennomforingTiltak;
        /// <summary>
        /// A repeatable code list: each CV item is written as an IntervensjonTiltakKode element,
        /// and because CVCollection takes any object, the item type is checked only on writing.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "IntervensjonTiltakKode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CVCollection __IntervensjonTiltakKodeCollection;
        private IEnumerator _intervensjonTiltakKodeEnum;
        /// <summary>
        /// No accessor property is given for the code list; only the field and this enumerator
        /// reach it.
        /// </summary>
        [XmlIgnore]
        public IEnumerator IntervensjonTiltakKodeEnum => CollectionHelper.GetEnumerator(__IntervensjonTiltakKodeCollection, ref _intervensjonTiltakKodeEnum);
        /// <summary>
        /// Any number of carrying-outs, each written as its own GjennomforingAvTiltak element.
        /// </summary>
        [XmlElement(Type = typeof(GjennomforingAvTiltak), ElementName = "GjennomforingAvTiltak", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public GjennomforingAvTiltakCollection __GjennomforingAvTiltakCollection;
        private IEnumerator _gjennomforingAvTiltakEnum;
        [XmlIgnore]
        public IEnumerator GjennomforingAvTiltakEnum => CollectionHelper.GetEnumerator(__GjennomforingAvTiltakCollection, ref _gjennomforingAvTiltakEnum);
    }

    /// <summary>A list of Tiltaksbeskrivelse.</summary>
    [Serializable]
    public class TiltaksbeskrivelseCollection : ArrayList
    {
    }


    /// <summary>A carrying out of the measure: when, whether it can end, a note.</summary>
    [Serializable]
    public class GjennomforingAvTiltak
    {
        /// <summary>
        /// UtfortTidspunkt and TiltakKanTermineres are each governed by their Specified flags; only
        /// Merknad relies on null to be left out.
        /// </summary>
        [XmlElement(ElementName = "UtfortTidspunkt", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __UtfortTidspunkt;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __UtfortTidspunktSpecified;
        [XmlElement(ElementName = "TiltakKanTermineres", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TiltakKanTermineres;
        /// <summary>
        /// Example: to mark a measure as able to end, set __TiltakKanTermineres = true and this
        /// flag to true; with the flag false the element is dropped, and a reader gets false and
        /// false back.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TiltakKanTermineresSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of GjennomforingAvTiltak.</summary>
    [Serializable]
    public class GjennomforingAvTiltakCollection : ArrayList
    {
    }

    /// <summary>The plan for the measure: start, end, repetition, as needed, fixed weekdays.</summary>
    [Serializable]
    public class PlanlagtGjennomforingTiltak
    {
        /// <summary>
        /// The plan's start and end are optional and independent: either can be written without the
        /// other, each by its own flag.
        /// </summary>
        [XmlElement(ElementName = "PlanlagtStart", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __PlanlagtStart;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PlanlagtStartSpecified;
        [XmlElement(ElementName = "PlanlagtSlutt", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __PlanlagtSlutt;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PlanlagtSluttSpecified;
        /// <summary>
        /// GjentagelseIntervall is a PQ reference field, so null alone leaves it out and no flag is
        /// needed.
        /// </summary>
        [XmlElement(Type = typeof(PQ), ElementName = "GjentagelseIntervall", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PQ __GjentagelseIntervall;
        /// <summary>
        /// The class does not tie EtterBehov to the interval or the weekdays; each is written on
        /// its own terms.
        /// </summary>
        [XmlElement(ElementName = "EtterBehov", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EtterBehov;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EtterBehovSpecified;
        /// <summary>
        /// Each weekday is a CS item written as its own FasteUkedager element; CSCollection is also
        /// the list type for the special measures, so only the element name tells the two uses
        /// apart in the XML.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "FasteUkedager", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CSCollection __FasteUkedagerCollection;
        private IEnumerator _fasteUkedagerEnum;
        [XmlIgnore]
        public CSCollection FasteUkedagerCollection { get { return __FasteUkedagerCollection; } set { __FasteUkedagerCollection = value; } }
        /// <summary>
        /// The property above and this enumerator read the same field, and no parent interface in
        /// this code covers them.
        /// </summary>
        [XmlIgnore]
        public IEnumerator FasteUkedagerEnum => CollectionHelper.GetEnumerator(__FasteUkedagerCollection, ref _fasteUkedagerEnum);
    }

    /// <summary>An assessment.</summary>
    [Serializable]
    public class InfoVurderinger
    {
        /// <summary>
        /// An assessment holds only its content; when InfoVurderinger is present but this is null,
        /// an empty InfoVurderinger element is written.
        /// </summary>
        [XmlElement(Type = typeof(InnholdVurdering), ElementName = "InnholdVurdering", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InnholdVurdering __InnholdVurdering;
    }

    /// <summary>A list of InfoVurderinger.</summary>
    [Serializable]
    public class InfoVurderingerCollection : ArrayList
    {
    }

    /// <summary>The assessment's content: what it concerns, period, category of personnel, keywords, single assessments.</summary>
    [Serializable]
    public class InnholdVurdering : IStikkordCollectionParent
    {
        [XmlElement(ElementName = "VurderingenGjelder", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __VurderingenGjelder;
        /// <summary>
        /// The period from FraDato to TilDato is optional at both ends, and each end is written
        /// only when its Specified flag is true.
        /// </summary>
        [XmlElement(ElementName = "FraDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FraDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FraDatoSpecified;
        [XmlElement(ElementName = "TilDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __TilDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TilDatoSpecified;
        [XmlElement(Type = typeof(CS), ElementName = "KategoriHelsepersonell", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __KategoriHelsepersonell;
        /// <summary>
        /// Type = typeof(string) makes each item a plain-text Stikkord element, so the list holds
        /// strings, not objects with children. Example: a list of two strings writes two Stikkord
        /// elements in list order.
        /// </summary>
        [XmlElement(Type = typeof(string), ElementName = "Stikkord", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public StikkordCollection __StikkordCollection;
        private IEnumerator _stikkordEnum;
        /// <summary>
        /// Backs IStikkordCollectionParent by returning the serialized field itself, so keywords
        /// added to the list obtained through the interface are written.
        /// </summary>
        [XmlIgnore]
        public StikkordCollection StikkordCollection { get { return __StikkordCollection; } set { __StikkordCollection = value; } }
        [XmlIgnore]
        public IEnumerator StikkordEnum => CollectionHelper.GetEnumerator(__StikkordCollection, ref _stikkordEnum);
        /// <summary>
        /// Each Enkeltvurdering item becomes one Enkeltvurdering element; unlike the keywords, this
        /// list has no accessor property or parent interface.
        /// </summary>
        [XmlElement(Type = typeof(Enkeltvurdering), ElementName = "Enkeltvurdering", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public EnkeltvurderingCollection __EnkeltvurderingCollection;
        private IEnumerator _enkeltvurderingEnum;
        /// <summary>
        /// Like every enumerator property in these classes, it hands the list and its private
        /// enumerator field to CollectionHelper.GetEnumerator.
        /// </summary>
        [XmlIgnore]
        public IEnumerator EnkeltvurderingEnum => CollectionHelper.GetEnumerator(__EnkeltvurderingCollection, ref _enkeltvurderingEnum);
    }

    /// <summary>A list of keywords.</summary>
    [Serializable]
    public class StikkordCollection : ArrayList
    {
    }

    /// <summary>A single assessment: function area, coded assessment, text.</summary>
    [Serializable]
    public class Enkeltvurdering
    {
        /// <summary>
        /// The element name Funksjonsområde contains a non-ASCII letter, and incoming XML must
        /// match it exactly for the value to be read into this field.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Funksjonsområde", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Funksjonsområde;
        /// <summary>
        /// The coded assessment and the free-text VurderingTekst below are each left out when null.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "KodetVurdering", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __KodetVurdering;
        [XmlElement(ElementName = "VurderingTekst", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __VurderingTekst;
    }

    /// <summary>A list of Enkeltvurdering.</summary>
    [Serializable]
    public class EnkeltvurderingCollection : ArrayList
    {
    }
}
