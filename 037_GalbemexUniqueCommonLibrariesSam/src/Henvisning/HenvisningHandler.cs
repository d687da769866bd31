// The referral 1.0 handler (Henvisning 2005-07-08), for its caller (MessageSerializer.DeserializeMessage's HENVISNING
// case, which hands it every referral that is not 2.0) and its model, EpikriseHandler.CreateHandler and
// Henvisning11Handler: CreateHandler reads a 1.1 referral with Henvisning11Handler, any other with this handler, which
// reads and writes the 1.0 namespace with the 1.1 content classes (the 1.0 root carries them, RootElements.cs).
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning
{
    public class HenvisningHandler : Henvisning11Handler
    {
        internal HenvisningHandler(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema)
        {
        }

        public static IMessage CreateHandler(Stream xmlMessage, bool verifySchema)
        {
            if (GetMessageNamespace(xmlMessage) == Namespaces.Henvisning_v11_2012_02_15.Namespace)
            {
                return new Henvisning11Handler(xmlMessage, verifySchema);
            }
            return new HenvisningHandler(xmlMessage, verifySchema);
        }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Namespaces.Henvisning_v10_2005_07_08.schema);
                return schemaSet;
            }
        }

        protected override string SerializeToNamespace { get { return Namespaces.Henvisning_v10_2005_07_08.Namespace; } }

        protected override string SchemaLocation { get { return Namespaces.Henvisning_v10_2005_07_08.SchemaFileName; } }
    }
}
