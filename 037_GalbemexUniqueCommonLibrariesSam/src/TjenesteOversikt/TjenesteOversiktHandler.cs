/*
 * Builds and reads a TjenesteOversikt message, which is a list of services, each with an id, name,
 * area, provider, date range and HERId, on top of the MessageHandler targeting calls. Both
 * constructors end with the root object as the only entry on TargetStack; it is either a fresh
 * empty root or one deserialized from a stream. Reading is a loop: TargetNextTjeneste resets the
 * stack to the root and advances a stored enumerator over the service list, and GetTjeneste then
 * copies the current target's fields into out parameters. Writing goes through AddTjeneste, which
 * appends a service to the root and leaves it as the current target. The overrides at the end
 * supply the root object, schema set, target namespace and extra prefixes to the base class.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.CodeDom.Compiler;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt
{
    /// <summary>
    /// Handles the TjenesteOversikt message
    /// </summary>
    public class TjenesteOversiktHandler : MessageHandler, ITjenesteOversiktHandler 
    {
        #region Private Variables

        /// <summary>
        /// The one message root; it is assigned only in a constructor, and every service added or
        /// read lives in its TjenesteCollection.
        /// </summary>
        private readonly XmlClasses.TjenesteOversikt _tjenesteOversikt;
        /// <summary>
        /// Position of the service walk; it starts null and is kept between TargetNextTjeneste
        /// calls, and AddTjeneste does not touch it.
        /// </summary>
        private IEnumerator _tjenesteEnumerator;

        #endregion Private Variables

        #region Constructors

        /// <summary>
        /// Creates a new TjenesteOversikt handler to work on new message
        /// </summary>
        public TjenesteOversiktHandler()
            : base()
        {
            // The new root has no services yet; its list is created on first access through
            // TjenesteCollection.
            _tjenesteOversikt = new XmlClasses.TjenesteOversikt();
            // Makes the root the only target, so AddTjeneste or TargetNextTjeneste can follow at
            // once.
            PushTjenesteOversikt();
        }

        /// <summary>
        /// Opens an existing message for modification or traversing
        /// </summary>
        /// <param name="xmlStream">The input stream containing the message</param>
        /// <param name="verifySchema">Makes sure the XML document is validated against the XSD schema</param>
        public TjenesteOversiktHandler(Stream xmlStream, bool verifySchema)
            : base()
        {
            // verifySchema is passed through to the base deserializer together with a fixed false
            // flag; the result becomes the root for all later calls.
            _tjenesteOversikt = DeserializeMessage<XmlClasses.TjenesteOversikt>(xmlStream, verifySchema, false);
            PushTjenesteOversikt();
        }

        

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Returns the live root, not a copy, so edits made through it show up in later
        /// serialization.
        /// </summary>
        public XmlClasses.TjenesteOversikt TjenesteOversikt
        {
            get { return _tjenesteOversikt; }
        }

        #endregion Properties

        #region Private methods

        /// <summary>
        /// Shared reset step: clears the stack and pushes only the root, and returns the root so
        /// callers can use it without another lookup.
        /// </summary>
        private XmlClasses.TjenesteOversikt PushTjenesteOversikt()
        {
            // Ensure the stack is empty
            TargetStack.Clear();
            PushTarget(_tjenesteOversikt);
            return _tjenesteOversikt;
        }


        #endregion Private methods

        #region Tjenester

        /// <summary>
        /// Move the enumerator to the next service.
        /// </summary>
        /// <returns>True if the new service exists, false otherwise.</returns>
        public bool TargetNextTjeneste()
        {
            // Each call restarts from the root, so whatever target an earlier AddTjeneste or
            // GetTjeneste left on the stack does not affect the walk.
            XmlClasses.TjenesteOversikt tjenesteOversikt = PushTjenesteOversikt();
            // The enumerator is passed by ref so TargetNext can create or move it and the position
            // carries over to the next call; the result is true while a service is found.
            return TargetNext(tjenesteOversikt.TjenesteCollection, ref _tjenesteEnumerator);
        }

        public void GetTjeneste(out string id, out string navn, out string omrade, out string levertAv, out DateTime fraDato, out Nullable<DateTime> tilDato, out string herId, out string herIdType)
        {
            // Reads the current target as a Tjeneste, so call this only after TargetNextTjeneste
            // returned true or after AddTjeneste.
            XmlClasses.Tjeneste tjeneste = GetTarget<XmlClasses.Tjeneste>();
            id = tjeneste.TjenesteId;
            navn = tjeneste.TjenesteNavn;
            omrade = tjeneste.TjenesteOmråde;
            levertAv = tjeneste.TjenesteLevertAv;
            fraDato = tjeneste.FraDato;
            tilDato = tjeneste.TilDato;
            // HERId's getter creates an empty Ident when none is present, so this line reads from
            // an Ident object even for a service that had no HERId.
            herId = tjeneste.HERId.Id;
            herIdType = MessageHandlerTargetingBase.GetCVValue(tjeneste.HERId.TypeId);
        }

        public void AddTjeneste(string id, string navn, string omrade, string levertAv, DateTime fraDato, Nullable<DateTime> tilDato, string herId, string herIdType)
        {
            // Resets the targets so the new service is attached to the root rather than to a
            // previously targeted service.
            PushTjenesteOversikt();

            XmlClasses.Tjeneste tjeneste = new XmlClasses.Tjeneste();
            tjeneste.TjenesteId = id;
            tjeneste.TjenesteNavn = navn;
            tjeneste.TjenesteOmråde = omrade;
            tjeneste.TjenesteLevertAv = levertAv;
            // Going through the FraDato setter also sets __FraDatoSpecified, which the
            // constructor's default date does not.
            tjeneste.FraDato = fraDato;
            tjeneste.TilDato = tilDato;
            // herIdType is turned into a coded value from code list 9051 by GetCV; GetTjeneste
            // reverses this with GetCVValue.
            tjeneste.HERId = new Ident { Id = herId, TypeId = GetCV(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, herIdType) };
            this._tjenesteOversikt.TjenesteCollection.Add(tjeneste);

            // Leaves the new service as the current target, so GetTjeneste reads back the values
            // just written.
            PushTarget(tjeneste);
        }

        #endregion Tjenester

        #region ICommonMessage Implementation

        public MessageType MessageType
        {
            get { return MessageType.TJENESTEOVERSIKT; }
        }

        public MessageVersion MessageVersion
        {
            get { return MessageVersion.v10; }
        }

        /// <summary>
        /// Validation is done by serializing the message with SerializeMessage's flag set to true;
        /// the output is discarded.
        /// </summary>
        public void Validate()
        {
            SerializeMessage(true);
        }

        #endregion ICommonMessage Implementation
        #region Common Handler Implementation

        /// <summary>
        /// Gives the base class the same object that the TjenesteOversikt property returns.
        /// </summary>
        protected override object RootNode
        {
            get { return _tjenesteOversikt; }
        }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on every access; the resolver is assigned before Add
                // so that references inside the schema can be resolved while it loads.
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Namespaces.TjenesteOversikt_v10.schema);
                return schemaSet;
            }
        }

        public override string Preview()
        {
            // Preview is not supported for this message; calling it always throws, and the same
            // holds for PreviewStream.
            throw new Exception("The preview function should be called on MsgHead, not the TjenesteOversikt message");
        }

        public override MemoryStream PreviewStream()
        {
            throw new Exception("The preview function should be called on MsgHead, not the TjenesteOversikt message");
        }

        protected override string SerializeToNamespace
        {
            // Must match the Namespace in the XmlRoot and XmlElement attributes of
            // XmlClasses.TjenesteOversikt.
            get { return "http://ehelse.no/xmlstds/tjenesteoversikt"; }
        }

        protected override string XsltResourceName()
        {
            return "";
        }

        protected override string SchemaLocation
        {
            // Schema file name for the base class; it goes together with the schema added in
            // SchemaSet.
            get { return "TjenesteOversiktv1.0.xsd"; }
        }

        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            // Adds the kith and fk1 prefixes, which are returned as a new list on each call, to
            // the base class's serialization setup.
            return
                new List<KeyValuePair<string, string>>()
                { 
                    new KeyValuePair<string,string>("kith","http://www.kith.no/xmlstds"),
                    new KeyValuePair<string,string>("fk1","http://www.kith.no/xmlstds/felleskomponent1")
                };
        }

        #endregion  Common Handler Implementation
    }
}
