// The PO component 1.5 services and diagnoses (existing services, information for an application, medical diagnosis
// information with its diagnoses, a diagnosis period) and the parent interfaces that poKomponentHandlerBaseV15's members
// target; for those members in the Legemidler and Cave classes' form. The message root carries the services and a list of
// diagnosis information; the medical-information root the application information (as the 1.4 base reads it there).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>
    /// Defines the XML shapes for the patient's existing services, information for an application,
    /// and medical diagnoses. Pasientlogistikk holds repeating EksisterendeTjeneste and
    /// InfoMedisinskDiagnose lists. Each InfoMedisinskDiagnose in turn holds a
    /// MedisinskDiagnoseCollection of MedisinskDiagnose items, which gives a two-level list whose
    /// enumerators are both built through CollectionHelper.GetEnumerator with a private cached
    /// field per instance. OverforingMedisinskeOpplysninger carries one OpplysningerTilSoknad.
    /// TidsperiodeDiagnose pairs a period with one diagnosis, using the same element name as the
    /// list items.
    /// </summary>
    public interface IEksisterendeTjenesteCollectionParent
    {
        ArrayList EksisterendeTjenesteCollection { get; set; }
        IEnumerator EksisterendeTjenesteCollectionEnum { get; }
    }

    public interface IOpplysningerTilSoknadParent
    {
        OpplysningerTilSoknad OpplysningerTilSoknad { get; set; }
    }

    /// <summary>
    /// This interface is for a parent that holds one diagnosis-information block, as opposed to the
    /// list interface that follows.
    /// </summary>
    public interface IInfoMedisinskDiagnoseParent
    {
        InfoMedisinskDiagnose InfoMedisinskDiagnose { get; set; }
    }

    public interface IInfoMedisinskDiagnoseCollectionParent
    {
        ArrayList InfoMedisinskDiagnoseCollection { get; set; }
        /// <summary>
        /// The enumerator is named InfoMedisinskDiagnoseEnum, without "Collection", unlike
        /// EksisterendeTjenesteCollectionEnum. Implementers must use exactly this name.
        /// </summary>
        IEnumerator InfoMedisinskDiagnoseEnum { get; }
    }

    public interface IMedisinskDiagnoseCollectionParent
    {
        /// <summary>
        /// The property is typed as MedisinskDiagnoseCollection, so a plain ArrayList cannot be
        /// assigned without first copying it into one.
        /// </summary>
        MedisinskDiagnoseCollection MedisinskDiagnoseCollection { get; set; }
        IEnumerator MedisinskDiagnoseEnum { get; }
    }

    /// <summary>A list of medical diagnoses.</summary>
    [Serializable]
    public class MedisinskDiagnoseCollection : ArrayList
    {
    }

    public partial class Pasientlogistikk : IEksisterendeTjenesteCollectionParent, IInfoMedisinskDiagnoseCollectionParent
    {
        /// <summary>
        /// Repeated EksisterendeTjeneste elements with no wrapper element. Items of another type
        /// make serialization throw.
        /// </summary>
        [XmlElement(Type = typeof(EksisterendeTjeneste), ElementName = "EksisterendeTjeneste", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __EksisterendeTjenesteCollection;
        /// <summary>
        /// Private and unserialized. It holds the enumerator that CollectionHelper receives by ref
        /// for this root instance.
        /// </summary>
        private IEnumerator _eksisterendeTjenesteEnum;
        [XmlIgnore]
        public ArrayList EksisterendeTjenesteCollection { get { return __EksisterendeTjenesteCollection; } set { __EksisterendeTjenesteCollection = value; } }
        [XmlIgnore]
        public IEnumerator EksisterendeTjenesteCollectionEnum => CollectionHelper.GetEnumerator(__EksisterendeTjenesteCollection, ref _eksisterendeTjenesteEnum);
        /// <summary>
        /// Repeated InfoMedisinskDiagnose elements. Each item carries its own nested diagnosis
        /// list.
        /// </summary>
        [XmlElement(Type = typeof(InfoMedisinskDiagnose), ElementName = "InfoMedisinskDiagnose", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoMedisinskDiagnoseCollection;
        private IEnumerator _infoMedisinskDiagnoseEnum;
        [XmlIgnore]
        public ArrayList InfoMedisinskDiagnoseCollection { get { return __InfoMedisinskDiagnoseCollection; } set { __InfoMedisinskDiagnoseCollection = value; } }
        /// <summary>
        /// This enumerator walks only the outer list. The diagnoses inside each item are walked
        /// through that item's MedisinskDiagnoseEnum.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoMedisinskDiagnoseEnum => CollectionHelper.GetEnumerator(__InfoMedisinskDiagnoseCollection, ref _infoMedisinskDiagnoseEnum);
    }

    /// <summary>A service the patient has: IPLOS type, name, private or not, provider, amount, period.</summary>
    [Serializable]
    public class EksisterendeTjeneste
    {
        /// <summary>
        /// The IPLOS service type is a CV code. A null value leaves the element out.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "IPLOStjenestetype", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __IPLOStjenestetype;
        [XmlElement(ElementName = "BetegnelseTjeneste", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __BetegnelseTjeneste;
        /// <summary>
        /// PrivatTjeneste is three-state with its flag: absent, private, or explicitly not private.
        /// </summary>
        [XmlElement(ElementName = "PrivatTjeneste", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PrivatTjeneste;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PrivatTjenesteSpecified;
        [XmlElement(ElementName = "TjenestenLevertAv", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TjenestenLevertAv;
        [XmlElement(ElementName = "OpplysningerOmTjenesten", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OpplysningerOmTjenesten;
        /// <summary>
        /// For example, a value of 2.5 is written as &lt;AntallEnheter&gt;2.5&lt;/AntallEnheter&gt;
        /// only when __AntallEnheterSpecified is true. With the flag false the 2.5 is dropped while
        /// Enhet may still be written on its own.
        /// </summary>
        [XmlElement(ElementName = "AntallEnheter", Form = XmlSchemaForm.Qualified, DataType = "decimal", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public decimal __AntallEnheter;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __AntallEnheterSpecified;
        [XmlElement(ElementName = "Enhet", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Enhet;
        /// <summary>
        /// Startdato and Sluttdato are dateTime values, each written only when its own Specified
        /// flag is set. Either end of the period can therefore be left open.
        /// </summary>
        [XmlElement(ElementName = "Startdato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __Startdato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __StartdatoSpecified;
        [XmlElement(ElementName = "Sluttdato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __Sluttdato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SluttdatoSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    public partial class OverforingMedisinskeOpplysninger : IOpplysningerTilSoknadParent
    {
        /// <summary>
        /// This part sits on OverforingMedisinskeOpplysninger, not on Pasientlogistikk, and it is
        /// left out when null.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerTilSoknad), ElementName = "OpplysningerTilSoknad", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerTilSoknad __OpplysningerTilSoknad;
        /// <summary>
        /// XmlIgnore keeps this wrapper from duplicating the OpplysningerTilSoknad element.
        /// </summary>
        [XmlIgnore]
        public OpplysningerTilSoknad OpplysningerTilSoknad { get { return __OpplysningerTilSoknad; } set { __OpplysningerTilSoknad = value; } }
    }

    /// <summary>Information for an application: whether the patient applied, note.</summary>
    [Serializable]
    public partial class OpplysningerTilSoknad
    {
        /// <summary>
        /// EgensoknadSendt is written only when __EgensoknadSendtSpecified is true, so an unset
        /// flag means "not stated" rather than "no application sent".
        /// </summary>
        [XmlElement(ElementName = "EgensoknadSendt", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EgensoknadSendt;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __EgensoknadSendtSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>Medical diagnosis information: its diagnoses.</summary>
    [Serializable]
    public class InfoMedisinskDiagnose : IMedisinskDiagnoseCollectionParent
    {
        /// <summary>
        /// Because the field is typed as the ArrayList subclass, XmlSerializer fills a
        /// MedisinskDiagnoseCollection on read and writes each item as a flat MedisinskDiagnose
        /// element.
        /// </summary>
        [XmlElement(Type = typeof(MedisinskDiagnose), ElementName = "MedisinskDiagnose", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MedisinskDiagnoseCollection __MedisinskDiagnoseCollection;
        /// <summary>
        /// This is kept per InfoMedisinskDiagnose, so each block in the outer list has its own
        /// enumerator state.
        /// </summary>
        private IEnumerator _medisinskDiagnoseEnum;
        [XmlIgnore]
        public MedisinskDiagnoseCollection MedisinskDiagnoseCollection { get { return __MedisinskDiagnoseCollection; } set { __MedisinskDiagnoseCollection = value; } }
        /// <summary>
        /// Each read passes the current collection and this block's cached field to
        /// CollectionHelper.
        /// </summary>
        [XmlIgnore]
        public IEnumerator MedisinskDiagnoseEnum => CollectionHelper.GetEnumerator(__MedisinskDiagnoseCollection, ref _medisinskDiagnoseEnum);
    }

    /// <summary>A medical diagnosis: main diagnosis or not, code, description.</summary>
    [Serializable]
    public class MedisinskDiagnose
    {
        /// <summary>
        /// Hoveddiagnose has three states with its flag: absent, main diagnosis, or explicitly not
        /// main.
        /// </summary>
        [XmlElement(ElementName = "Hoveddiagnose", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Hoveddiagnose;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HoveddiagnoseSpecified;
        /// <summary>
        /// The diagnosis code is a CV value. A null code leaves the element out while
        /// DiagnoseBeskrivelse may still be written.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "Diagnosekode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Diagnosekode;
        [XmlElement(ElementName = "DiagnoseBeskrivelse", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DiagnoseBeskrivelse;
    }

    /// <summary>The period of a diagnosis and the diagnosis.</summary>
    [Serializable]
    public class TidsperiodeDiagnose
    {
        /// <summary>
        /// Both ends of the period are dateTime values, each written only when its Specified flag
        /// is set.
        /// </summary>
        [XmlElement(ElementName = "StartdatoDiagnose", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __StartdatoDiagnose;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __StartdatoDiagnoseSpecified;
        [XmlElement(ElementName = "SluttdatoDiagnose", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __SluttdatoDiagnose;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __SluttdatoDiagnoseSpecified;
        /// <summary>
        /// This holds one diagnosis, serialized under the same MedisinskDiagnose element name and
        /// type as the items in InfoMedisinskDiagnose's list.
        /// </summary>
        [XmlElement(Type = typeof(MedisinskDiagnose), ElementName = "MedisinskDiagnose", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MedisinskDiagnose __MedisinskDiagnose;
    }
}
