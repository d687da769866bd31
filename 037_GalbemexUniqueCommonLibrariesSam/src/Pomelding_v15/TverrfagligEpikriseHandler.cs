/*
 * Reads and builds the v1.5 interdisciplinary discharge summary (TverrfagligEpikrise) for the
 * shared handler base. A new handler either starts from an empty root or deserializes one from a
 * stream, and it places that root on TargetStack. If the v1.5 read fails, the v1.4 handler is kept
 * instead in _compability_v14. The first exception is thrown only when that fallback also fails.
 * The overrides supply the base class with the root object, namespace, schema file, schema set and
 * message type and version.
 */
using System;
using System.IO;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15 {
    public class TverrfagligEpikriseHandler : poKomponentHandlerBaseV15, ITverrfagligEpikriseHandler {
        readonly TverrfagligEpikrise _tverrfagligEpikrise;

        /// <summary>
        /// Builds an empty root and pushes it, so new content targets it from the start.
        /// </summary>
        public TverrfagligEpikriseHandler() {
            _tverrfagligEpikrise = new TverrfagligEpikrise();
            PushTverrfagligEpikrise();
        }

        public TverrfagligEpikriseHandler(Stream xmlStream, bool verifySchema) {
            try {
                // If this throws, or if the push below throws on a null result, the catch retries
                // with the v1.4 handler.
                _tverrfagligEpikrise = DeserializeMessage<TverrfagligEpikrise>(xmlStream, verifySchema);
                PushTverrfagligEpikrise();
            } catch (Exception) {
                try {
                    // Any exception from the v1.4 handler is ignored; only whether
                    // _compability_v14 is set afterwards matters.
                    _compability_v14 = new PoV14TverrfagligEpikriseHandlerObsolete(xmlStream, verifySchema);
                } catch (Exception) {
                }

                if (_compability_v14 == null) {
                    // Rethrows the v1.5 failure, not the v1.4 one.
                    throw;
                }
            }
        }

        protected TverrfagligEpikrise PushTverrfagligEpikrise() {
            // The field is null after the v1.4 fallback, so calling TargetTverrfagligEpikrise on
            // such a handler throws here.
            if (_tverrfagligEpikrise == null) {
                throw new MandatoryTagMissingException("TverrfagligEpikrise");
            }
            TargetStack.Push(_tverrfagligEpikrise);

            return _tverrfagligEpikrise;
        }

        protected override object RootNode {
            get { return _tverrfagligEpikrise; }
        }

        protected override string SerializeToNamespace {
            get { return "http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2009-06-30"; }
        }

        protected override string SchemaLocation {
            get { return "TverrfagligEpikrise-v1.5.xsd"; }
        }

        protected override XmlSchemaSet SchemaSet {
            get {
                // Each access compiles a fresh schema set, with referenced schemas resolved
                // through XmlResourceResolver.
                var xmlSchemas = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                xmlSchemas.Add(Namespaces.PoTverrfagligEpikrise_v15_2009_06_30.schema);

                return xmlSchemas;
            }
        }

        public override MessageType MessageType {
            get { return MessageType.TVERRFAGLIG_EPIKRISE; }
        }

        public override MessageVersion MessageVersion {
            get { return MessageVersion.v15; }
        }

        /// <summary>
        /// Pushes the root again each time it is called, even when the root is already on
        /// TargetStack.
        /// </summary>
        public void TargetTverrfagligEpikrise() {
            PushTverrfagligEpikrise();
        }
    }
}
