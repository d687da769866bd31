// Root element classes that the Namespaces registry derives its RootTag from, and Pasientlogistikk's notices; what they carry
// is written in the files beside them (InformasjonOmForsendelsen.cs, PoKomponent*.cs).
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class HelseopplysningerVedSoknad : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class Innleggelsesrapport : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class Konsultasjon : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class MeldingFravar : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class OrienteringOmTjenestetilbud : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class OverforingMedisinskeOpplysninger : ConvertToTypeBase
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class Pasientlogistikk : ConvertToTypeBase, IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlElement(Type = typeof(OrienteringOmDod), ElementName = "OrienteringOmDod", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OrienteringOmDod __OrienteringOmDod;
        [XmlElement(Type = typeof(MeldingOmUtskrevetPasient), ElementName = "MeldingOmUtskrevetPasient", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MeldingOmUtskrevetPasient __MeldingOmUtskrevetPasient;
        [XmlElement(Type = typeof(MeldingUtskrivningsklarPasient), ElementName = "MeldingUtskrivningsklarPasient", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MeldingUtskrivningsklarPasient __MeldingUtskrivningsklarPasient;
        [XmlElement(Type = typeof(AvmeldingUtskrivningsklarPasient), ElementName = "AvmeldingUtskrivningsklarPasient", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public AvmeldingUtskrivningsklarPasient __AvmeldingUtskrivningsklarPasient;
        [XmlElement(Type = typeof(MeldingInnlagtPasient), ElementName = "MeldingInnlagtPasient", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public MeldingInnlagtPasient __MeldingInnlagtPasient;

        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    /// <summary>One of the patient-logistics notices a Pasientlogistikk message carries.</summary>
    [Serializable]
    public partial class OrienteringOmDod
    {
    }

    /// <summary>One of the patient-logistics notices a Pasientlogistikk message carries.</summary>
    [Serializable]
    public partial class MeldingOmUtskrevetPasient
    {
    }

    /// <summary>One of the patient-logistics notices a Pasientlogistikk message carries.</summary>
    [Serializable]
    public partial class MeldingUtskrivningsklarPasient
    {
    }

    /// <summary>One of the patient-logistics notices a Pasientlogistikk message carries.</summary>
    [Serializable]
    public partial class AvmeldingUtskrivningsklarPasient
    {
    }

    /// <summary>One of the patient-logistics notices a Pasientlogistikk message carries.</summary>
    [Serializable]
    public partial class MeldingInnlagtPasient
    {
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public partial class TverrfagligEpikrise : ConvertToTypeBase
    {
    }
}
