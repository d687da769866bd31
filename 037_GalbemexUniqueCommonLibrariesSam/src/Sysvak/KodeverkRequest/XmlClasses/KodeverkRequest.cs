// The content of the Sysvak code-list request (KodeverkRequest, root in its own namespace) that SysvakKodeverkRequestHandler reads and writes; written in
// HendelseRequest's form from its handler: the code list asked for, by its OID (the code lists MessageCode names, 9501-9555).
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkRequest.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class KodeverkRequest : ConvertToTypeBase
    {
        [XmlElement(ElementName = "Kodeverk", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Kodeverk;
    }
}
