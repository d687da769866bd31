// SysvakHendelseResponseHandler, named by MessageSerializer's SYSVAKHENDELSERESPONSE case; written in SysvakHendelseRequestHandler's form:
// the registry's answer to an event, read through the base's validation-result members.
using System;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseResponse.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseResponse
{
    /// <summary>
    /// message handler for version SysvakHendelseResponse_v1.0
    /// </summary>
    public class SysvakHendelseResponseHandler : SysvakHandlerBase
    {
        /// <summary>
        /// The root of the response: a new empty one or the one read from the stream. Every
        /// navigation starts here, and RootNode hands it to the base class.
        /// </summary>
        private XmlClasses.HendelseResponse _hendelseresponse;

        public SysvakHendelseResponseHandler()
        {
            // __Behandlingsresultat starts null here, and the base class throws
            // MandatoryTagMissingException whenever the validation result it reads is null.
            _hendelseresponse = new XmlClasses.HendelseResponse();
            TargetHendelseResponse();
        }

        public SysvakHendelseResponseHandler(Stream xmlStream, bool verifySchema)
        {
            // verifySchema comes straight from the caller. The last argument is fixed to false, as
            // in the code-list request handler.
            _hendelseresponse = DeserializeMessage<XmlClasses.HendelseResponse>(xmlStream, verifySchema, false);
            // Targeting right after the read puts the root on the stack before any caller
            // navigates into the message.
            TargetHendelseResponse();
        }

        /// <summary>Clears the target stack and pushes the HendelseResponse root node onto it.</summary>
        public void TargetHendelseResponse()
        {
            // The stack is cleared before the null check. A failing call therefore leaves it empty
            // rather than still pointing into an earlier node.
            TargetStack.Clear();
            if (_hendelseresponse == null)
            {
                throw new MandatoryTagMissingException("HendelseResponse");
            }

            TargetStack.Push(_hendelseresponse);
        }

        protected override object RootNode => _hendelseresponse;

        protected override string SerializeToNamespace => Namespaces.SysvakHendelseResponse_v10_2008_01_01.Namespace;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A fresh set is built on every read, so no two callers share one. The set's
                // XmlResolver is the Tools resolver, which follows any include or import in the
                // schema.
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new Tools.XmlResourceResolver();
                schemaSet.Add(Namespaces.SysvakHendelseResponse_v10_2008_01_01.schema);
                return schemaSet;
            }
        }

        protected override string XsltResourceName()
        {
            // No stylesheet is named, so the preview is empty, as for SMS links.
            return null;
        }

        protected override string SchemaLocation => Namespaces.SysvakHendelseResponse_v10_2008_01_01.SchemaFileName;

        /// <summary>
        /// The type that MessageSerializer's SYSVAKHENDELSERESPONSE case stands for.
        /// </summary>
        public override MessageType MessageType => MessageType.SYSVAKHENDELSERESPONSE;

        public override MessageVersion MessageVersion => MessageVersion.v10;
    }
}
