// The content of the Sysvak event response (HendelseResponse, root in its own namespace) that SysvakHendelseResponseHandler reads and writes; written in
// HendelseRequest's form from its handler: the registry's validation result (Behandlingsresultat) of the registered event.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseResponse.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class HendelseResponse : ConvertToTypeBase, IBehandlingsresultatParent
    {
        [XmlElement(Type = typeof(Behandlingsresultat), ElementName = "Behandlingsresultat", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Behandlingsresultat __Behandlingsresultat;
        [XmlIgnore]
        public Behandlingsresultat Behandlingsresultat => __Behandlingsresultat;
    }
}
