/*
 * Root of the message, serialized as the HendelseRequest element with a Vaksinand child and a
 * Hendelse child. The handler holds one instance, either new or deserialized from a stream, and
 * pushes it onto the target stack before any root-level navigation. The children stay null until
 * AddVaksinandTarget or AddHendelseTarget assigns them.
 */
using System;
using System.CodeDom.Compiler;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses
{
    /// <remarks/>
    [XmlRoot(ElementName = "HendelseRequest",IsNullable = false)]
    [System.Serializable]
    #pragma warning disable 1591
    public class HendelseRequest: ConvertToTypeBase
    {
        /// <remarks/>
        [XmlElement(typeof(Vaksinand), ElementName = "Vaksinand", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Vaksinand __Vaksinand;
        /// <remarks/>
        [XmlElement(typeof(Hendelse), ElementName = "Hendelse", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Hendelse __Hendelse;

        public HendelseRequest()
        {
        }
    }


    #pragma warning restore 1591
}
