// SysvakKodeverkResponseHandler, named by MessageSerializer's SYSVAKKODEVERKRESPONSE case; written in SysvakHendelseRequestHandler's form:
// the code list sent back and its codes.
using System;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse
{
    /// <summary>
    /// message handler for version SysvakKodeverkResponse_v1.0
    /// </summary>
    public class SysvakKodeverkResponseHandler : SysvakHandlerBase
    {
        /// <summary>
        /// The message root, either new or deserialized. Every getter reads it, and
        /// TargetKodeverkResponse refuses to run with it null.
        /// </summary>
        private XmlClasses.KodeverkResponse _kodeverkresponse;

        public SysvakKodeverkResponseHandler()
        {
            _kodeverkresponse = new XmlClasses.KodeverkResponse();
            TargetKodeverkResponse();
        }

        /// <summary>
        /// verifySchema is passed on to DeserializeMessage. If no root comes back,
        /// TargetKodeverkResponse throws MandatoryTagMissingException, so construction fails
        /// instead of leaving a handler without a root.
        /// </summary>
        public SysvakKodeverkResponseHandler(Stream xmlStream, bool verifySchema)
        {
            _kodeverkresponse = DeserializeMessage<XmlClasses.KodeverkResponse>(xmlStream, verifySchema, false);
            TargetKodeverkResponse();
        }

        /// <summary>Clears the target stack and pushes the KodeverkResponse root node onto it.</summary>
        public void TargetKodeverkResponse()
        {
            // The stack is cleared before the null check, so even a throwing call leaves no stale
            // target from earlier navigation.
            TargetStack.Clear();
            if (_kodeverkresponse == null)
            {
                throw new MandatoryTagMissingException("KodeverkResponse");
            }

            TargetStack.Push(_kodeverkresponse);
        }

        /// <summary>The code list's OID.</summary>
        public void GetKodeverk(out string kodeverk)
        {
            // Gives the element text as stored, or null when the Kodeverk element was absent.
            kodeverk = _kodeverkresponse.__Kodeverk;
        }

        /// <summary>Call repeatedly while it returns true to read every code (value and display name).</summary>
        public bool GetNextKode(out string kode, out string dn)
        {
            // The enumerator lives in the root's KodeEnumerator field and is passed by ref, so
            // progress is kept between calls. kode and dn are filled from next even when it is
            // null, so the caller should use them only when true is returned.
            CV next = GetNext<CV>(_kodeverkresponse.__KodeCollection, ref _kodeverkresponse.KodeEnumerator);
            kode = GetCVValue(next);
            dn = GetCVDN(next);
            return next != null;
        }

        protected override object RootNode => _kodeverkresponse;

        protected override string SerializeToNamespace => Namespaces.SysvakKodeverkResponse_v10_2008_01_01.Namespace;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new set is built on every read of the property, and imports are resolved
                // through Tools.XmlResourceResolver.
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new Tools.XmlResourceResolver();
                schemaSet.Add(Namespaces.SysvakKodeverkResponse_v10_2008_01_01.schema);
                return schemaSet;
            }
        }

        /// <summary>
        /// This message type names no XSLT resource.
        /// </summary>
        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => Namespaces.SysvakKodeverkResponse_v10_2008_01_01.SchemaFileName;

        public override MessageType MessageType => MessageType.SYSVAKKODEVERKRESPONSE;

        public override MessageVersion MessageVersion => MessageVersion.v10;
    }
}
