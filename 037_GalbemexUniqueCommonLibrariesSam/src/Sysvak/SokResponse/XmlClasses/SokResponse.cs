// The content of the Sysvak search response (SokResponse, root in its own namespace) that SysvakSokResponseHandler reads and writes; written in HendelseRequest's form
// from its handler: the validation result and the persons found (the common type Person2, which no request holds).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class SokResponse : ConvertToTypeBase, IBehandlingsresultatParent
    {
        [XmlElement(Type = typeof(Behandlingsresultat), ElementName = "Behandlingsresultat", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Behandlingsresultat __Behandlingsresultat;
        [XmlIgnore]
        public Behandlingsresultat Behandlingsresultat => __Behandlingsresultat;
        [XmlElement(Type = typeof(Person2), ElementName = "Person", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __PersonCollection;
        [XmlIgnore]
        public IEnumerator PersonEnumerator;
    }
}
