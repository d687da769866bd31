// Root element class that the Namespaces registry derives its RootTag from, with the elements DialogmeldingHandler uses
// (the content classes of this message are in XmlClasses.cs beside it).
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Dialogmelding : ConvertToTypeBase
    {
        // Elements DialogmeldingHandler reads and writes; namespace-qualified through the serializer's default
        // namespace (SerializeToNamespace), like RollerRelatertNotat beside it.
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "SakstypeKodet", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public CV __SakstypeKodet;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(ElementName = "Sakstype", IsNullable=false, Form = XmlSchemaForm.Qualified, DataType = "string")]
        public string __Sakstype;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Foresporsel), ElementName = "Foresporsel", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public ForesporselCollection __ForesporselCollection;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Notat), ElementName = "Notat", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public NotatCollection __NotatCollection;
    }
}
