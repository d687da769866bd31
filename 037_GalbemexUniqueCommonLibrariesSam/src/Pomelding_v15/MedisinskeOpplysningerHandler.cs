/*
 * Handles the v1.5 transfer-of-medical-information message, whose root is an
 * OverforingMedisinskeOpplysninger object. The object is built empty or deserialized from a
 * stream, and in both cases it is pushed onto the base class's TargetStack. If the stream cannot
 * be read as v1.5, the v1.4 handler is tried on the same stream and kept in _compability_v14. In
 * that case the v1.5 root stays null. The property overrides supply the namespace, schema and
 * message identity that the base class needs.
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
    public class MedisinskeOpplysningerHandler : poKomponentHandlerBaseV15, IMedisinskeOpplysningerHandler {
        readonly OverforingMedisinskeOpplysninger _overforingHelseopplysningPO;

        /// <summary>
        /// The default constructor leaves one entry, the empty root, on TargetStack.
        /// </summary>
        public MedisinskeOpplysningerHandler() {
            _overforingHelseopplysningPO = new OverforingMedisinskeOpplysninger();
            PushOverforingMedisinskeOpplysninger();
        }

        public MedisinskeOpplysningerHandler(Stream xmlStream, bool verifySchema) {
            try {
                // DeserializeMessage gets verifySchema as passed, so the same flag also reaches
                // the v1.4 handler if this step throws.
                _overforingHelseopplysningPO = DeserializeMessage<OverforingMedisinskeOpplysninger>(xmlStream, verifySchema);
                PushOverforingMedisinskeOpplysninger();
            } catch (Exception) {
                try {
                    // Failures of the v1.4 handler are swallowed here; the null check below
                    // decides whether to rethrow.
                    _compability_v14 = new PoV14OverforingMedisinskeOpplysningerHandlerObsolete(xmlStream, verifySchema);
                } catch (Exception) {
                }

                if (_compability_v14 == null) {
                    // Rethrows the original v1.5 exception, so a stream that neither version
                    // accepts reports the newer format's error.
                    throw;
                }
            }
        }

        protected OverforingMedisinskeOpplysninger PushOverforingMedisinskeOpplysninger() {
            // Guards the case where the root was never set, such as after the v1.4 fallback;
            // pushing null onto TargetStack is never allowed.
            if (_overforingHelseopplysningPO == null) {
                throw new MandatoryTagMissingException("OverforingMedisinskeOpplysninger");
            }
            TargetStack.Push(_overforingHelseopplysningPO);

            return _overforingHelseopplysningPO;
        }

        /// <summary>
        /// Each call pushes the same root again, so repeated calls add repeated entries.
        /// </summary>
        public void TargetOverforingMedisinskeOpplysninger() {
            PushOverforingMedisinskeOpplysninger();
        }

        protected override object RootNode {
            get { return _overforingHelseopplysningPO; }
        }

        protected override string SerializeToNamespace {
            get { return "http://www.kith.no/xmlstds/po/OverforingMedisinskeOpplysninger/2009-06-30"; }
        }

        protected override string SchemaLocation {
            get { return ".MedisinskeOpplysninger-v1.5.xsd"; }
        }

        protected override XmlSchemaSet SchemaSet {
            get {
                // The schema set is rebuilt on every read, with includes resolved through
                // XmlResourceResolver.
                var xmlSchemas = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                xmlSchemas.Add(Namespaces.PoOverforingMedisinskeOpplysninger_v15_2009_06_30.schema);

                return xmlSchemas;
            }
        }

        public override MessageType MessageType {
            get { return MessageType.MEDISINSKE_OPPLYSNINGER; }
        }

        public override MessageVersion MessageVersion {
            get { return MessageVersion.v15; }
        }
    }
}
