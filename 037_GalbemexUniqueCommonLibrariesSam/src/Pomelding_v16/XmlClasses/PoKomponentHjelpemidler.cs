// The PO component 1.6 information from other professions with their reports, aids (fixed aids, aid status and
// description) and service needs, with the parent interfaces that poKomponentHandlerBase's members target; for those
// members in the Legemidler and Cave classes' form (a list keeps its reading position). No member says which part holds
// them: the part whose name fits does (the medical-information root the information from other professions, the
// cross-disciplinary discharge summary a list of it, the nursing documentation the aids, the discharge summary the
// service needs, as the 1.4 base reads them there).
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
    /// Lets handler code reach the OpplysningerAndreFaggrupper child through one property, whatever
    /// the parent's concrete type is. OverforingMedisinskeOpplysninger implements it below.
    /// </summary>
    public interface IOpplysningerAndreFaggrupperParent
    {
        /// <summary>
        /// Implementers map get and set onto their serialized field, so setting null drops the
        /// element from the output.
        /// </summary>
        OpplysningerAndreFaggrupper OpplysningerAndreFaggrupper { get; set; }
    }

    /// <summary>
    /// Gives single-child access to AndreFagrapporter; OpplysningerAndreFaggrupper implements it
    /// below.
    /// </summary>
    public interface IAndreFagrapporterParent
    {
        AndreFagrapporter AndreFagrapporter { get; set; }
    }

    /// <summary>
    /// Gives single-child access to the aids information; Sykepleierdokumentasjon implements it
    /// below.
    /// </summary>
    public interface IOpplysningerOmHjelpemidlerParent
    {
        OpplysningerOmHjelpemidler OpplysningerOmHjelpemidler { get; set; }
    }

    /// <summary>
    /// The list form of IOpplysningerAndreFaggrupperParent: the typed list itself plus an
    /// enumerator over it, as TverrfagligEpikrise provides.
    /// </summary>
    public interface IOpplysningerAndreFaggrupperCollectionParent
    {
        OpplysningerAndreFaggrupperCollection OpplysningerAndreFaggrupperCollection { get; set; }
        /// <summary>
        /// Get-only, because implementers derive the enumerator from the list and a cache field
        /// rather than storing an assigned one.
        /// </summary>
        IEnumerator OpplysningerAndreFaggrupperEnum { get; }
    }

    /// <summary>
    /// Gives list access to the service needs; TverrfagligEpikrise implements it below.
    /// </summary>
    public interface ITjenesteBehovCollectionParent
    {
        TjenesteBehovCollection TjenesteBehovCollection { get; set; }
        IEnumerator TjenesteBehovEnum { get; }
    }

    public partial class OverforingMedisinskeOpplysninger : IOpplysningerAndreFaggrupperParent
    {
        /// <summary>
        /// Written as one OpplysningerAndreFaggrupper element in the po namespace; null leaves it
        /// out.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerAndreFaggrupper), ElementName = "OpplysningerAndreFaggrupper", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerAndreFaggrupper __OpplysningerAndreFaggrupper;
        /// <summary>
        /// XmlIgnore stops the serializer from writing the same element again through this
        /// interface wrapper.
        /// </summary>
        [XmlIgnore]
        public OpplysningerAndreFaggrupper OpplysningerAndreFaggrupper { get { return __OpplysningerAndreFaggrupper; } set { __OpplysningerAndreFaggrupper = value; } }
    }

    public partial class TverrfagligEpikrise : IOpplysningerAndreFaggrupperCollectionParent
    {
        /// <summary>
        /// Each item becomes a sibling OpplysningerAndreFaggrupper element directly under
        /// TverrfagligEpikrise, with no wrapper element. The serializer expects items of that type
        /// only.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerAndreFaggrupper), ElementName = "OpplysningerAndreFaggrupper", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerAndreFaggrupperCollection __OpplysningerAndreFaggrupperCollection;
        /// <summary>
        /// Private, so it is not serialized. It keeps the enumerator between reads of
        /// OpplysningerAndreFaggrupperEnum.
        /// </summary>
        private IEnumerator _opplysningerAndreFaggrupperEnum;
        [XmlIgnore]
        public OpplysningerAndreFaggrupperCollection OpplysningerAndreFaggrupperCollection { get { return __OpplysningerAndreFaggrupperCollection; } set { __OpplysningerAndreFaggrupperCollection = value; } }
        /// <summary>
        /// The cache field is handed over by ref, so the stored enumerator lives on this instance
        /// and is not shared with other TverrfagligEpikrise objects.
        /// </summary>
        [XmlIgnore]
        public IEnumerator OpplysningerAndreFaggrupperEnum => CollectionHelper.GetEnumerator(__OpplysningerAndreFaggrupperCollection, ref _opplysningerAndreFaggrupperEnum);
    }

    public partial class Sykepleierdokumentasjon : IOpplysningerOmHjelpemidlerParent
    {
        /// <summary>
        /// Written as one OpplysningerOmHjelpemidler element under Sykepleierdokumentasjon; a null
        /// value omits it.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerOmHjelpemidler), ElementName = "OpplysningerOmHjelpemidler", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerOmHjelpemidler __OpplysningerOmHjelpemidler;
        /// <summary>
        /// Satisfies IOpplysningerOmHjelpemidlerParent and is ignored by the serializer.
        /// </summary>
        [XmlIgnore]
        public OpplysningerOmHjelpemidler OpplysningerOmHjelpemidler { get { return __OpplysningerOmHjelpemidler; } set { __OpplysningerOmHjelpemidler = value; } }
    }

    public partial class TverrfagligEpikrise : ITjenesteBehovCollectionParent
    {
        /// <summary>
        /// Each service need is written as a flat TjenesteBehov element (singular name) under the
        /// parent. The list field itself produces no element.
        /// </summary>
        [XmlElement(Type = typeof(TjenesteBehov), ElementName = "TjenesteBehov", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TjenesteBehovCollection __TjenesteBehovCollection;
        /// <summary>
        /// The enumerator cache for TjenesteBehovEnum; being private, it stays outside the XML.
        /// </summary>
        private IEnumerator _tjenesteBehovEnum;
        [XmlIgnore]
        public TjenesteBehovCollection TjenesteBehovCollection { get { return __TjenesteBehovCollection; } set { __TjenesteBehovCollection = value; } }
        [XmlIgnore]
        public IEnumerator TjenesteBehovEnum => CollectionHelper.GetEnumerator(__TjenesteBehovCollection, ref _tjenesteBehovEnum);
    }

    /// <summary>Information from other professions: their reports.</summary>
    [Serializable]
    public class OpplysningerAndreFaggrupper : IAndreFagrapporterParent
    {
        /// <summary>
        /// A null report omits the AndreFagrapporter element.
        /// </summary>
        [XmlElement(Type = typeof(AndreFagrapporter), ElementName = "AndreFagrapporter", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AndreFagrapporter __AndreFagrapporter;
        [XmlIgnore]
        public AndreFagrapporter AndreFagrapporter { get { return __AndreFagrapporter; } set { __AndreFagrapporter = value; } }
    }

    /// <summary>A list of OpplysningerAndreFaggrupper.</summary>
    [Serializable]
    public class OpplysningerAndreFaggrupperCollection : ArrayList
    {
    }

    /// <summary>Another profession's report: start of treatment, status at admission and at its start, expected status at discharge.</summary>
    [Serializable]
    public class AndreFagrapporter
    {
        /// <summary>
        /// DateTime is a value type and cannot be null, so whether the element appears is decided
        /// by __BehandlingStartSpecified, not by this value. When written, it uses the xs:dateTime
        /// format.
        /// </summary>
        [XmlElement(ElementName = "BehandlingStart", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __BehandlingStart;
        /// <summary>
        /// The serializer pairs this flag with __BehandlingStart by its name. When false, the
        /// element is omitted on write; reading sets it true when the element is present. XmlIgnore
        /// keeps the flag itself out of the XML.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __BehandlingStartSpecified;
        /// <summary>
        /// String fields need no flag: null leaves the element out.
        /// </summary>
        [XmlElement(ElementName = "StatusInnleggelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StatusInnleggelse;
        [XmlElement(ElementName = "StatusBehandlingsstart", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StatusBehandlingsstart;
        [XmlElement(ElementName = "ForventetStatusUtskriving", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __ForventetStatusUtskriving;
        /// <summary>
        /// The setter also raises the Specified flag. Assigning any date, even DateTime.MinValue,
        /// makes the element appear, while writing __BehandlingStart directly does not. Nothing
        /// here resets the flag, so to drop the element, set __BehandlingStartSpecified to false.
        /// </summary>
        [XmlIgnore]
        public DateTime BehandlingStart { get { return __BehandlingStart; } set { __BehandlingStart = value; __BehandlingStartSpecified = true; } }
        [XmlIgnore]
        public string StatusInnleggelse { get { return __StatusInnleggelse; } set { __StatusInnleggelse = value; } }
        [XmlIgnore]
        public string StatusBehandlingsstart { get { return __StatusBehandlingsstart; } set { __StatusBehandlingsstart = value; } }
        [XmlIgnore]
        public string ForventetStatusUtskriving { get { return __ForventetStatusUtskriving; } set { __ForventetStatusUtskriving = value; } }
    }

    /// <summary>Information on aids: the fixed aids and the status of each aid.</summary>
    [Serializable]
    public class OpplysningerOmHjelpemidler
    {
        /// <summary>
        /// Each fixed-aids entry is a sibling FasteHjelpemidler element. There is no list property,
        /// only this field and the enumerator.
        /// </summary>
        [XmlElement(Type = typeof(FasteHjelpemidler), ElementName = "FasteHjelpemidler", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public FasteHjelpemidlerCollection __FasteHjelpemidlerCollection;
        /// <summary>
        /// A private per-instance cache that holds the reading position of FasteHjelpemidlerEnum.
        /// </summary>
        private IEnumerator _fasteHjelpemidlerEnum;
        [XmlIgnore]
        public IEnumerator FasteHjelpemidlerEnum => CollectionHelper.GetEnumerator(__FasteHjelpemidlerCollection, ref _fasteHjelpemidlerEnum);
        /// <summary>
        /// An untyped ArrayList whose items the serializer reads and writes as StatusHjelpemiddel.
        /// </summary>
        [XmlElement(Type = typeof(StatusHjelpemiddel), ElementName = "StatusHjelpemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __StatusHjelpemiddelCollection;
        private IEnumerator _statusHjelpemiddelEnum;
        /// <summary>
        /// Works like FasteHjelpemidlerEnum, with its own cache field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator StatusHjelpemiddelEnum => CollectionHelper.GetEnumerator(__StatusHjelpemiddelCollection, ref _statusHjelpemiddelEnum);
    }

    /// <summary>Fixed aids: glasses, hearing aid, pacemaker, a note.</summary>
    [Serializable]
    public class FasteHjelpemidler
    {
        /// <summary>
        /// A null CS value omits the Briller element; the same holds for HjelpemiddelHorsel below.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "Briller", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Briller;
        [XmlElement(Type = typeof(CS), ElementName = "HjelpemiddelHorsel", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __HjelpemiddelHorsel;
        /// <summary>
        /// No property raises the flag here. For example, __Pacemaker = false with
        /// __PacemakerSpecified = true writes Pacemaker as false. If the flag is left false,
        /// nothing is written, even when __Pacemaker is true.
        /// </summary>
        [XmlElement(ElementName = "Pacemaker", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Pacemaker;
        /// <summary>
        /// The serializer sets this on read when Pacemaker is present. When building a message,
        /// callers must set it themselves.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PacemakerSpecified;
        /// <summary>
        /// Free text, omitted when null.
        /// </summary>
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>A list of FasteHjelpemidler.</summary>
    [Serializable]
    public class FasteHjelpemidlerCollection : ArrayList
    {
    }

    /// <summary>An aid's status and its description.</summary>
    [Serializable]
    public class StatusHjelpemiddel
    {
        /// <summary>
        /// Omitted when null, like every reference-typed element in this class.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "Status", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Status;
        /// <summary>
        /// The aid itself, nested as one Hjelpemiddelbeskrivelse element.
        /// </summary>
        [XmlElement(Type = typeof(Hjelpemiddelbeskrivelse), ElementName = "Hjelpemiddelbeskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Hjelpemiddelbeskrivelse __Hjelpemiddelbeskrivelse;
    }

    /// <summary>An aid: sequence number, aid code, name.</summary>
    [Serializable]
    public class Hjelpemiddelbeskrivelse
    {
        /// <summary>
        /// Kept as a string: nothing here parses, checks or orders the sequence number.
        /// </summary>
        [XmlElement(ElementName = "Sekvensnummer", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Sekvensnummer;
        /// <summary>
        /// A CV value; null omits the element.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "HjelpemiddelkodeRTV", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __HjelpemiddelkodeRTV;
        [XmlElement(ElementName = "BetegnelseHjelpemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BetegnelseHjelpemiddel;
    }

    /// <summary>A service needed: IPLOS type, name, at an institution, description, units wished, unit.</summary>
    [Serializable]
    public class TjenesteBehov
    {
        /// <summary>
        /// A CV value; null omits the element.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "IPLOStjenestetype", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __IPLOStjenestetype;
        [XmlElement(ElementName = "BetegnelseTjeneste", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BetegnelseTjeneste;
        [XmlElement(ElementName = "VedInstitusjon", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __VedInstitusjon;
        /// <summary>
        /// Free text; the string fields of TjenesteBehov are each omitted when null.
        /// </summary>
        [XmlElement(ElementName = "BeskrivelseAvTjeneste", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BeskrivelseAvTjeneste;
        /// <summary>
        /// Written as xs:double, so 2.5 becomes "2.5". It is written only while
        /// __AntallEnheterOnsketSpecified is true, so 0 with the flag false writes nothing.
        /// </summary>
        [XmlElement(ElementName = "AntallEnheterOnsket", Form = XmlSchemaForm.Qualified, DataType = "double", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public double __AntallEnheterOnsket;
        /// <summary>
        /// No property raises this flag, so set it together with __AntallEnheterOnsket. The
        /// serializer sets it on read.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AntallEnheterOnsketSpecified;
        /// <summary>
        /// Free text; nothing ties it to the amount above.
        /// </summary>
        [XmlElement(ElementName = "Enhet", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Enhet;
    }

    /// <summary>A list of TjenesteBehov.</summary>
    [Serializable]
    public class TjenesteBehovCollection : ArrayList
    {
    }
}
