// SysvakKodeverkRequestHandler, named by MessageSerializer's SYSVAKKODEVERKREQUEST case; written in SysvakHendelseRequestHandler's form:
// the code list asked for.
using System;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkRequest.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkRequest
{
    /// <summary>
    /// message handler for version SysvakKodeverkRequest_v1.0
    /// </summary>
    public class SysvakKodeverkRequestHandler : SysvakHandlerBase
    {
        /// <summary>
        /// The root of the request: a new empty one or the one read from the stream. It is also
        /// returned as RootNode.
        /// </summary>
        private XmlClasses.KodeverkRequest _kodeverkrequest;

        public SysvakKodeverkRequestHandler()
        {
            // The new request names no code list until __Kodeverk is set.
            _kodeverkrequest = new XmlClasses.KodeverkRequest();
            TargetKodeverkRequest();
        }

        public SysvakKodeverkRequestHandler(Stream xmlStream, bool verifySchema)
        {
            // verifySchema comes straight from the caller. The last argument is fixed to false, as
            // in the event response handler.
            _kodeverkrequest = DeserializeMessage<XmlClasses.KodeverkRequest>(xmlStream, verifySchema, false);
            TargetKodeverkRequest();
        }

        /// <summary>Clears the target stack and pushes the KodeverkRequest root node onto it.</summary>
        public void TargetKodeverkRequest()
        {
            // Cleared first, so a null root leaves the stack empty when the exception is thrown.
            TargetStack.Clear();
            if (_kodeverkrequest == null)
            {
                throw new MandatoryTagMissingException("KodeverkRequest");
            }

            // Unlike the event response, this root is not an IBehandlingsresultatParent, so it
            // carries no validation result for the base class's readers.
            TargetStack.Push(_kodeverkrequest);
        }

        protected override object RootNode => _kodeverkrequest;

        protected override string SerializeToNamespace => Namespaces.SysvakKodeverkRequest_v10_2008_01_01.Namespace;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // The set is rebuilt on each get. The Tools resolver handles whatever the request
                // schema references.
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new Tools.XmlResourceResolver();
                schemaSet.Add(Namespaces.SysvakKodeverkRequest_v10_2008_01_01.schema);
                return schemaSet;
            }
        }

        protected override string XsltResourceName()
        {
            // A null stylesheet name means there is no preview for a code-list request.
            return null;
        }

        protected override string SchemaLocation => Namespaces.SysvakKodeverkRequest_v10_2008_01_01.SchemaFileName;

        /// <summary>
        /// The type that MessageSerializer's SYSVAKKODEVERKREQUEST case stands for.
        /// </summary>
        public override MessageType MessageType => MessageType.SYSVAKKODEVERKREQUEST;

        public override MessageVersion MessageVersion => MessageVersion.v10;
    }
}
