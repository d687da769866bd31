// The PO component 1.4 medical information (MedisinskfagligeOpplysninger with the registered blood type and earlier illnesses, the IPLOS-relevant information with its
// diagnosis periods) and its parent interface; for PoV14meldingHandlerBase's members in the Legemidler and Cave classes' form. The medical-information message's root carries
// them, as TargetNextMedisinskfagligeOpplysninger and TargetInfoIPLOSrelevantInformasjon read them there.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses
{
    /// <summary>
    /// OverforingMedisinskeOpplysninger implements this by forwarding to its public field. Its
    /// IPLOS part has no interface or property, so handlers reach the two parts differently.
    /// </summary>
    public interface IMedisinskfagligeOpplysningerParent
    {
        MedisinskfagligeOpplysninger MedisinskfagligeOpplysninger { get; set; }
    }

    public partial class OverforingMedisinskeOpplysninger : IMedisinskfagligeOpplysningerParent
    {
        /// <summary>
        /// This field has no property. Code reads and assigns __InfoIPLOSrelevantInformasjon
        /// directly, and a null value leaves the element out because IsNullable is false.
        /// </summary>
        [XmlElement(Type = typeof(InfoIPLOSrelevantInformasjon), ElementName = "InfoIPLOSrelevantInformasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoIPLOSrelevantInformasjon __InfoIPLOSrelevantInformasjon;
        [XmlElement(Type = typeof(MedisinskfagligeOpplysninger), ElementName = "MedisinskfagligeOpplysninger", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MedisinskfagligeOpplysninger __MedisinskfagligeOpplysninger;
        /// <summary>
        /// XmlIgnore keeps the serializer from writing this data a second time under the property's
        /// name. The property and the field always hold the same value.
        /// </summary>
        [XmlIgnore]
        public MedisinskfagligeOpplysninger MedisinskfagligeOpplysninger { get { return __MedisinskfagligeOpplysninger; } set { __MedisinskfagligeOpplysninger = value; } }
    }

    /// <summary>Medical information: the registered blood type and earlier illnesses.</summary>
    [Serializable]
    public partial class MedisinskfagligeOpplysninger
    {
        /// <summary>
        /// This holds a single blood-type record. If it is null, no RegistrertBlodtype element is
        /// written.
        /// </summary>
        [XmlElement(Type = typeof(RegistrertBlodtype), ElementName = "RegistrertBlodtype", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public RegistrertBlodtype __RegistrertBlodtype;
        /// <summary>
        /// Each item is an InfoTidligereSykdommer wrapper holding one fragment, and the items
        /// repeat with no wrapping element. Reaching a diagnosis code takes the list item and then
        /// its __TidligereSykdomFragment field.
        /// </summary>
        [XmlElement(Type = typeof(InfoTidligereSykdommer), ElementName = "InfoTidligereSykdommer", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoTidligereSykdommerCollection;
        private IEnumerator _infoTidligereSykdommerEnum;
        /// <summary>
        /// No property exposes this list, only this enumerator. Filling or replacing the illnesses
        /// goes through the double-underscore field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoTidligereSykdommerEnum => CollectionHelper.GetEnumerator(__InfoTidligereSykdommerCollection, ref _infoTidligereSykdommerEnum);
    }

    /// <summary>The blood type and rhesus group, with a note.</summary>
    [Serializable]
    public partial class RegistrertBlodtype
    {
        [XmlElement(Type = typeof(CS), ElementName = "Blodtype", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Blodtype;
        [XmlElement(Type = typeof(CS), ElementName = "Rhesusgruppe", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Rhesusgruppe;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }

    /// <summary>An earlier illness.</summary>
    [Serializable]
    public partial class InfoTidligereSykdommer
    {
        /// <summary>
        /// There is exactly one fragment per wrapper. Several earlier illnesses mean several
        /// InfoTidligereSykdommer items in the list above.
        /// </summary>
        [XmlElement(Type = typeof(TidligereSykdomFragment), ElementName = "TidligereSykdomFragment", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidligereSykdomFragment __TidligereSykdomFragment;
    }

    /// <summary>An earlier illness: diagnosis code, text, whether a disability or chronic illness.</summary>
    [Serializable]
    public partial class TidligereSykdomFragment
    {
        [XmlElement(Type = typeof(CV), ElementName = "Diagnosekode", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Diagnosekode;
        [XmlElement(ElementName = "TidligereSykdom", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __TidligereSykdom;
        [XmlElement(ElementName = "FunksjonshemmingKroniskSykdom", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FunksjonshemmingKroniskSykdom;
        /// <summary>
        /// When this flag is false, FunksjonshemmingKroniskSykdom is not written, so a false value
        /// sent as stated needs the flag set to true.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FunksjonshemmingKroniskSykdomSpecified;
    }

    /// <summary>Information relevant to IPLOS: the diagnosis periods.</summary>
    [Serializable]
    public partial class InfoIPLOSrelevantInformasjon
    {
        /// <summary>
        /// TidsperiodeDiagnose elements repeat directly under the IPLOS element and fill this
        /// ArrayList in document order.
        /// </summary>
        [XmlElement(Type = typeof(TidsperiodeDiagnose), ElementName = "TidsperiodeDiagnose", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __TidsperiodeDiagnoseCollection;
        private IEnumerator _tidsperiodeDiagnoseEnum;
        /// <summary>
        /// This enumerates the diagnosis periods through the helper, using this object's own stored
        /// field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator TidsperiodeDiagnoseEnum => CollectionHelper.GetEnumerator(__TidsperiodeDiagnoseCollection, ref _tidsperiodeDiagnoseEnum);
    }
}
