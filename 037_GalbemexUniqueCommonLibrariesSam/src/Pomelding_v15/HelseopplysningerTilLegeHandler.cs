/*
 * Wraps a consultation message (Konsultasjon) for the shared v1.5 handler base. The root is either
 * new and empty or read from an XML stream. If reading fails, the same stream goes to the v1.4
 * consultation handler, which is kept in the inherited _compability_v14 field; the first error
 * surfaces only if that also fails. The overrides give the base class the root, namespace, schema
 * file, schema set, message type and version.
 */
using System;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15 {
    public class HelseopplysningerTilLegeHandler : poKomponentHandlerBaseV15, IHelseopplysningerTilLegeHandler {
        readonly Konsultasjon _konsultasjon;

        /// <summary>
        /// Starts with an empty Konsultasjon already pushed onto TargetStack.
        /// </summary>
        public HelseopplysningerTilLegeHandler() {
            _konsultasjon = new Konsultasjon();
            PushKonsultasjon();
        }

        public HelseopplysningerTilLegeHandler(Stream xmlStream, bool verifySchema) {
            try {
                // An exception from DeserializeMessage, or from the push when the result is null,
                // sends control to the v1.4 fallback.
                _konsultasjon = DeserializeMessage<Konsultasjon>(xmlStream, verifySchema);
                PushKonsultasjon();
            } catch (Exception) {
                try {
                    _compability_v14 = new PoV14KonsultasjonHandlerObsolete(xmlStream, verifySchema);
                } catch (Exception) {
                }

                if (_compability_v14 == null) {
                    // Rethrows the exception from the v1.5 attempt; the v1.4 exception is
                    // discarded.
                    throw;
                }
            }
        }

        protected Konsultasjon PushKonsultasjon() {
            // Null after a v1.4 fallback, because the readonly field is left unset, so
            // TargetKonsultasjon then throws here.
            if (_konsultasjon == null) {
                throw new MandatoryTagMissingException("Konsultasjon");
            }
            TargetStack.Push(_konsultasjon);

            return _konsultasjon;
        }

        protected override object RootNode {
            get { return _konsultasjon; }
        }

        protected override string SerializeToNamespace {
            get { return "http://www.kith.no/xmlstds/po/Konsultasjon/2009-06-30"; }
        }

        protected override string SchemaLocation {
            get { return "HelseopplysningerTilLege-v1.5.xsd"; }
        }

        protected override XmlSchemaSet SchemaSet {
            get {
                // A new set is built on every read, and schemas it references are resolved through
                // XmlResourceResolver.
                var xmlSchemas = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                xmlSchemas.Add(Namespaces.PoHelseopplysningerTilLege_v15_2009_06_30.schema);

                return xmlSchemas;
            }
        }

        public override MessageType MessageType {
            get { return MessageType.KONSULTASJON; }
        }

        public override MessageVersion MessageVersion {
            get { return MessageVersion.v15; }
        }

        public void TargetKonsultasjon() {
            PushKonsultasjon();
        }
    }
}
