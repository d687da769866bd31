// The PO component 1.4 handlers that the 1.5 handlers fall back to when a message is in a 2008-02-20 namespace
// (PoV14<message>HandlerObsolete). Written in the 1.5 handlers' form on PoV14meldingHandlerBase: each reads its 1.4
// root (Namespaces' 2008-02-20 entry, Pomelding_v14/Schemas) and pushes it.
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14
{
    /// <summary>
    /// The 1.4 handler of one PO message: the root is read from the stream (or created empty) and pushed as the target.
    /// </summary>
    public abstract class PoV14HandlerObsolete<TRoot> : PoV14meldingHandlerBase where TRoot : ConvertToTypeBase, new()
    {
        /// <summary>
        /// The message's root object; it is set once in a constructor and never replaced, so every
        /// push puts this same instance on the target stack.
        /// </summary>
        private readonly TRoot _root;

        /// <summary>
        /// Used when a message is built from scratch: the root is a fresh TRoot with default
        /// contents and becomes the current target at once.
        /// </summary>
        protected PoV14HandlerObsolete()
        {
            _root = new TRoot();
            PushRoot();
        }

        /// <summary>
        /// Used when a message is read: the root comes from the stream and is pushed as the target.
        /// If verifySchema is true, it is passed on to the base reader. The overrides below read
        /// only constants and Namespaces entries, not instance fields, so they give the same values
        /// even when reached while this base constructor runs.
        /// </summary>
        protected PoV14HandlerObsolete(Stream xmlStream, bool verifySchema)
        {
            // If the reader returns null, the following PushRoot throws, so construction fails
            // instead of leaving a handler with no root.
            _root = DeserializeMessage<TRoot>(xmlStream, verifySchema);
            PushRoot();
        }

        /// <summary>
        /// Shared by both constructors and TargetRoot. It returns the root so a caller can keep
        /// working on it after pushing.
        /// </summary>
        protected TRoot PushRoot()
        {
            // new TRoot() is never null, so this check only matters on the stream path. For
            // PoV14KonsultasjonHandlerObsolete, typeof(TRoot).Name is "Konsultasjon", and that
            // name goes into the exception.
            if (_root == null)
            {
                throw new MandatoryTagMissingException(typeof(TRoot).Name);
            }
            // Each call pushes another reference to the same root and leaves whatever is already
            // on the stack, so calling TargetRoot twice puts the root on the stack twice.
            TargetStack.Push(_root);
            return _root;
        }

        /// <summary>Makes the root the current target again.</summary>
        public void TargetRoot()
        {
            PushRoot();
        }

        /// <summary>
        /// Exposes the root to the base class as an untyped object.
        /// </summary>
        protected override object RootNode
        {
            get { return _root; }
        }

        /// <summary>
        /// Each concrete handler returns its message's schema from Namespaces. SchemaSet below
        /// wraps it.
        /// </summary>
        protected abstract XmlSchema Schema { get; }

        /// <summary>
        /// A new set is built on every read, with its own XmlResourceResolver. The same XmlSchema
        /// object from Namespaces is added to each new set, so changes to that object show up in
        /// every later set.
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                var schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Schema);
                return schemaSet;
            }
        }

        /// <summary>
        /// This value is fixed for every handler derived from this class, whatever namespace the
        /// message was read from.
        /// </summary>
        public override MessageVersion MessageVersion
        {
            get { return MessageVersion.v14; }
        }
    }

    /// <summary>
    /// Each concrete handler fills in the same five things: the root type (the generic argument),
    /// the namespace it serializes to, the schema file name, the schema, and the message type. Its
    /// two constructors only pass through to the base.
    /// </summary>
    public class PoV14InnleggelsesrapportHandlerObsolete : PoV14HandlerObsolete<XmlClasses.Innleggelsesrapport>
    {
        public PoV14InnleggelsesrapportHandlerObsolete() { }
        public PoV14InnleggelsesrapportHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoInnleggelsesrapport_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "Innleggelsesrapport.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoInnleggelsesrapport_v14_2008_02_20.schema; } }
        public override MessageType MessageType { get { return MessageType.INNLEGGELSESRAPPORT; } }
    }

    public class PoV14KonsultasjonHandlerObsolete : PoV14HandlerObsolete<XmlClasses.Konsultasjon>
    {
        public PoV14KonsultasjonHandlerObsolete() { }
        public PoV14KonsultasjonHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoKonsultasjon_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "Konsultasjon.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoKonsultasjon_v14_2008_02_20.schema; } }
        public override MessageType MessageType { get { return MessageType.KONSULTASJON; } }
    }

    public class PoV14MeldingFravarHandlerObsolete : PoV14HandlerObsolete<XmlClasses.MeldingFravar>
    {
        public PoV14MeldingFravarHandlerObsolete() { }
        public PoV14MeldingFravarHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoMeldingFravar_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "MeldingFravar.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoMeldingFravar_v14_2008_02_20.schema; } }
        /// <summary>
        /// The message type name differs from the root type here: MeldingFravar maps to
        /// FRAVARSMELDING.
        /// </summary>
        public override MessageType MessageType { get { return MessageType.FRAVARSMELDING; } }
    }

    public class PoV14OrienteringOmTjenestetilbudHandlerObsolete : PoV14HandlerObsolete<XmlClasses.OrienteringOmTjenestetilbud>
    {
        public PoV14OrienteringOmTjenestetilbudHandlerObsolete() { }
        public PoV14OrienteringOmTjenestetilbudHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoOrienteringOmTjenestetilbud_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "OrienteringOmTjenestetilbud.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoOrienteringOmTjenestetilbud_v14_2008_02_20.schema; } }
        /// <summary>
        /// OrienteringOmTjenestetilbud maps to ORIENTERING_TJENESTETILBUD, a shortened form of the
        /// root's name.
        /// </summary>
        public override MessageType MessageType { get { return MessageType.ORIENTERING_TJENESTETILBUD; } }
    }

    public class PoV14OverforingMedisinskeOpplysningerHandlerObsolete : PoV14HandlerObsolete<XmlClasses.OverforingMedisinskeOpplysninger>
    {
        public PoV14OverforingMedisinskeOpplysningerHandlerObsolete() { }
        public PoV14OverforingMedisinskeOpplysningerHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoOverforingMedisinskeOpplysninger_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "OverforingMedisinskeOpplysninger.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoOverforingMedisinskeOpplysninger_v14_2008_02_20.schema; } }
        /// <summary>
        /// OverforingMedisinskeOpplysninger maps to MEDISINSKE_OPPLYSNINGER.
        /// </summary>
        public override MessageType MessageType { get { return MessageType.MEDISINSKE_OPPLYSNINGER; } }
    }

    public class PoV14PasientlogistikkHandlerObsolete : PoV14HandlerObsolete<XmlClasses.Pasientlogistikk>
    {
        public PoV14PasientlogistikkHandlerObsolete() { }
        public PoV14PasientlogistikkHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoPasientlogistikk_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "Pasientlogistikk.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoPasientlogistikk_v14_2008_02_20.schema; } }
        /// <summary>
        /// Pasientlogistikk follows the same five-part pattern, with its own namespace, schema file
        /// and message type.
        /// </summary>
        public override MessageType MessageType { get { return MessageType.PASIENTLOGISTIKK; } }
    }

    public class PoV14TverrfagligEpikriseHandlerObsolete : PoV14HandlerObsolete<XmlClasses.TverrfagligEpikrise>
    {
        public PoV14TverrfagligEpikriseHandlerObsolete() { }
        public PoV14TverrfagligEpikriseHandlerObsolete(Stream xmlStream, bool verifySchema) : base(xmlStream, verifySchema) { }
        protected override string SerializeToNamespace { get { return Namespaces.PoTverrfagligEpikrise_v14_2008_02_20.Namespace; } }
        protected override string SchemaLocation { get { return "TverrfagligEpikrise.xsd"; } }
        protected override XmlSchema Schema { get { return Namespaces.PoTverrfagligEpikrise_v14_2008_02_20.schema; } }
        /// <summary>
        /// TverrfagligEpikrise maps to TVERRFAGLIG_EPIKRISE, the last of the seven concrete
        /// handlers here.
        /// </summary>
        public override MessageType MessageType { get { return MessageType.TVERRFAGLIG_EPIKRISE; } }
    }
}
