// The PO component 1.6 medical information and IPLOS-relevant information are 1.5's (Pomelding_v15.XmlClasses: the
// same classes in the same po namespace, 2009-06-30); here the medical-information root that carries them.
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
    public partial class OverforingMedisinskeOpplysninger : IMedisinskfagligeOpplysningerParent
    {
        /// <summary>
        /// The element is written in the po namespace given by InformasjonOmForsendelsen.Po.
        /// Because IsNullable is false, a null field is left out of the output entirely rather than
        /// written as a nil element. No wrapper property or parent interface covers this member, so
        /// code sets the field itself.
        /// </summary>
        [XmlElement(Type = typeof(InfoIPLOSrelevantInformasjon), ElementName = "InfoIPLOSrelevantInformasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InfoIPLOSrelevantInformasjon __InfoIPLOSrelevantInformasjon;
        [XmlElement(Type = typeof(MedisinskfagligeOpplysninger), ElementName = "MedisinskfagligeOpplysninger", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MedisinskfagligeOpplysninger __MedisinskfagligeOpplysninger;
        /// <summary>
        /// XmlIgnore stops XmlSerializer from writing this property as a second element. It reads
        /// and writes only the field above, so both names always refer to the same object. A value
        /// set through IMedisinskfagligeOpplysningerParent is exactly what gets serialized.
        /// </summary>
        [XmlIgnore]
        public MedisinskfagligeOpplysninger MedisinskfagligeOpplysninger { get { return __MedisinskfagligeOpplysninger; } set { __MedisinskfagligeOpplysninger = value; } }
    }
}
