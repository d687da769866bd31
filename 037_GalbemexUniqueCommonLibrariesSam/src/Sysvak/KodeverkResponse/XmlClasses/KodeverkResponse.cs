// The content of the Sysvak code-list response (KodeverkResponse, root in its own namespace) that SysvakKodeverkResponseHandler reads and writes; written in
// HendelseRequest's form from its handler: the validation result, the code list's OID and its codes (KITH coded values).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class KodeverkResponse : ConvertToTypeBase, IBehandlingsresultatParent
    {
        [XmlElement(Type = typeof(Behandlingsresultat), ElementName = "Behandlingsresultat", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Behandlingsresultat __Behandlingsresultat;
        [XmlIgnore]
        public Behandlingsresultat Behandlingsresultat => __Behandlingsresultat;
        [XmlElement(ElementName = "Kodeverk", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Kodeverk;
        [XmlElement(Type = typeof(CV), ElementName = "Kode", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __KodeCollection;
        [XmlIgnore]
        public IEnumerator KodeEnumerator;
    }
}
