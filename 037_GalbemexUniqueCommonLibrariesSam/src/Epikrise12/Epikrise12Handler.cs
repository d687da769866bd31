// Epikrise12Handler, for its one caller, EpikriseHandler.CreateHandler, which hands it the discharge summaries of the
// 2012-02-15 namespace and returns it as an EpikriseHandler: it reads and writes them through EpikriseHandler's members,
// under the 2012-02-15 namespace and schema.
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12
{
    public class Epikrise12Handler : EpikriseHandler
    {
        internal Epikrise12Handler(Stream xmlStream, bool verifySchema)
            : base(xmlStream, verifySchema)
        {
        }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet schemaset = new XmlSchemaSet();
                schemaset.XmlResolver = new XmlResourceResolver();
                schemaset.Add(Namespaces.Epikrise_v12_2012_02_15.schema);
                return schemaset;
            }
        }

        protected override string SerializeToNamespace
        {
            get { return Namespaces.Epikrise_v12_2012_02_15.Namespace; }
        }
    }
}
