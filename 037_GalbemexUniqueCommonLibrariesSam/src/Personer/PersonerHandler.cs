/*
 * Wraps a Personer message object as the root for the shared message-handling base class, either
 * newly created or deserialized from a stream with optional schema verification. Each constructor
 * pushes that root onto the base class's target stack. TargetNextPerson resets the stack to the
 * root and advances a stored enumerator over its person collection, so repeated calls step through
 * the persons one at a time. Validate reuses serialization by calling SerializeMessage with true.
 * Both preview methods always throw.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer
{
    /// <summary>
    /// MessageHandler class for the Personer message.
    /// </summary>
    public class PersonerHandler : MessageHandler, IPersonerHandler
    {
        readonly XmlClasses.Personer _personer;
        /// <summary>
        /// Null until the first TargetNextPerson call. It is passed by ref to TargetNext, which can
        /// replace or advance it, so its position carries over between calls.
        /// </summary>
        IEnumerator _personEnumerator = null;

        public PersonerHandler()
        {
            _personer = new XmlClasses.Personer();
            PushTarget(_personer);
        }

        public PersonerHandler(Stream xmlStream, bool verifySchema)
        {
            _personer = DeserializeMessage<XmlClasses.Personer>(xmlStream, verifySchema, false);
            PushTarget(_personer);
        }

        #region Stack iterations
        private XmlClasses.Personer PushPersoner()
        {
            // Clearing before pushing drops any targets left by earlier navigation, so afterwards
            // the stack holds only the root.
            TargetStack.Clear();
            PushTarget(_personer);
            return _personer;
        }

        public bool TargetNextPerson()
        {
            var o = PushPersoner();
            // The result of TargetNext is passed straight through to the caller.
            return TargetNext(o.PersonCollection, ref _personEnumerator);
        }
        #endregion
        #region Unwrapping


        public XmlClasses.Personer Personer
        {
            get { return _personer; }
        }
        #endregion

        #region ICommonMessage Members

        public MessageType MessageType
        {
            get { return MessageType.PERSONER; }
        }

        public MessageVersion MessageVersion
        {
            get { return MessageVersion.v10; }
        }

        public void Validate()
        {
            SerializeMessage(true);
        }

        protected override Object RootNode
        {
            get { return _personer; }
        }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on every get. Its resolver makes referenced schemas
                // load through XmlResourceResolver.
                var xsd = new XmlSchemaSet
                {
                    XmlResolver = new XmlResourceResolver()
                };
                xsd.Add(Namespaces.Personer_2014_03_28.schema);
                return xsd;
            }
        }

        public override string Preview()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Personer message");
        }

        public override MemoryStream PreviewStream()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Personer message");
        }

        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/person/2014-03-28"; }
        }

        protected override string XsltResourceName()
        {
            return "";
        }


        protected override string SchemaLocation
        {
            get { return "personer-2014-03-28.xsd"; }
        }

        /// <summary>
        /// Returns a fresh list on each call with two prefix-to-namespace pairs, kith and fk1.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>()
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"),
            };
        }

        #endregion
    }
}
