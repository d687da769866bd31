// The PO component 1.6 services and diagnoses are 1.5's (Pomelding_v15.XmlClasses: the same classes in the same po
// namespace, 2009-06-30); here only the 1.6 roots that carry them: the message root the services and a list of
// diagnosis information, the medical-information root the application information.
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
    public partial class Pasientlogistikk : IEksisterendeTjenesteCollectionParent, IInfoMedisinskDiagnoseCollectionParent
    {
        /// <summary>
        /// Each EksisterendeTjeneste item becomes one unwrapped EksisterendeTjeneste element under
        /// the root, in list order and qualified with the po namespace. A null list writes none.
        /// </summary>
        [XmlElement(Type = typeof(EksisterendeTjeneste), ElementName = "EksisterendeTjeneste", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __EksisterendeTjenesteCollection;
        /// <summary>
        /// This field is private and not serialized. Only CollectionHelper touches it, by ref, on
        /// each read of EksisterendeTjenesteCollectionEnum.
        /// </summary>
        private IEnumerator _eksisterendeTjenesteEnum;
        [XmlIgnore]
        public ArrayList EksisterendeTjenesteCollection { get { return __EksisterendeTjenesteCollection; } set { __EksisterendeTjenesteCollection = value; } }
        [XmlIgnore]
        public IEnumerator EksisterendeTjenesteCollectionEnum => CollectionHelper.GetEnumerator(__EksisterendeTjenesteCollection, ref _eksisterendeTjenesteEnum);
        /// <summary>
        /// Diagnosis information is a list under the message root. Each item becomes one
        /// InfoMedisinskDiagnose element, and only InfoMedisinskDiagnose objects belong in the
        /// list.
        /// </summary>
        [XmlElement(Type = typeof(InfoMedisinskDiagnose), ElementName = "InfoMedisinskDiagnose", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoMedisinskDiagnoseCollection;
        private IEnumerator _infoMedisinskDiagnoseEnum;
        [XmlIgnore]
        public ArrayList InfoMedisinskDiagnoseCollection { get { return __InfoMedisinskDiagnoseCollection; } set { __InfoMedisinskDiagnoseCollection = value; } }
        /// <summary>
        /// This property is named InfoMedisinskDiagnoseEnum, without Collection, unlike the other
        /// enumerator properties, so callers must use this exact name. As with the other lists,
        /// replacing the list through the setter above leaves the cached enumerator field
        /// untouched.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoMedisinskDiagnoseEnum => CollectionHelper.GetEnumerator(__InfoMedisinskDiagnoseCollection, ref _infoMedisinskDiagnoseEnum);
    }

    public partial class OverforingMedisinskeOpplysninger : IOpplysningerTilSoknadParent
    {
        /// <summary>
        /// On the medical-information root, the application information is one optional child, not
        /// a list; null writes nothing.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningerTilSoknad), ElementName = "OpplysningerTilSoknad", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningerTilSoknad __OpplysningerTilSoknad;
        /// <summary>
        /// IOpplysningerTilSoknadParent callers use this property. It reads and writes the field
        /// above, and XmlIgnore keeps it out of the XML.
        /// </summary>
        [XmlIgnore]
        public OpplysningerTilSoknad OpplysningerTilSoknad { get { return __OpplysningerTilSoknad; } set { __OpplysningerTilSoknad = value; } }
    }
}
