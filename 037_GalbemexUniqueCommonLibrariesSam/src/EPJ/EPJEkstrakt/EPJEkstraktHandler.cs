// EPJEkstraktHandler, for its callers: EPJMsgHeadHandler (a new extract, its root Node, Find, CreateNodeList,
// SerializeMessage; read back as the MsgHead's EPJ Ekstrakt payload) and MessageSerializer (new
// EPJEkstraktHandler(stream, verifySchema) for MessageType.EPJEKSTRAKT). Its form is EPJLegemiddelHandler's.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt
{
    public class EPJEkstraktHandler : MessageHandler, IPartialMessage
    {
        private readonly Node _node;

        /// <summary>A new extract: its root node, an EPJ extract with a fresh GUID as component id.</summary>
        public EPJEkstraktHandler()
        {
            _node = new Node();
            _node.basiskomponenttype = basiskomponenttype.EPJ_ekstrakt;
            _node.__komponentID = Guid.NewGuid().ToString();
            TargetStack.Push(_node);
        }

        public EPJEkstraktHandler(Stream xmlStream, bool verifySchema)
        {
            _node = DeserializeMessage<Node>(xmlStream, verifySchema);
            TargetStack.Push(_node);
        }

        /// <summary>The root node of the extract.</summary>
        public Node Node => _node;

        /// <summary>The node with that component id, or null.</summary>
        public Node Find(string komponentId)
        {
            return _node.Find(komponentId);
        }

        /// <summary>The nodes below the root that carry a component, in document order.</summary>
        public List<Node> CreateNodeList()
        {
            List<Node> nodes = new List<Node>();
            AddNodes(_node, nodes);
            return nodes;
        }

        private static void AddNodes(Node parent, List<Node> nodes)
        {
            if (parent.__NodeCollection == null)
                return;
            foreach (Node node in parent.__NodeCollection)
            {
                if (node.Document != null)
                    nodes.Add(node);
                AddNodes(node, nodes);
            }
        }

        protected override object RootNode => _node;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet result = new XmlSchemaSet();
                result.XmlResolver = new XmlResourceResolver();
                result.Add(Namespaces.EPJEkstrakt_2008_02_20.schema);
                return result;
            }
        }

        protected override string SerializeToNamespace => Namespaces.EPJEkstrakt_2008_02_20.Namespace;

        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => Namespaces.EPJEkstrakt_2008_02_20.SchemaFileName;

        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("m1", "http://www.kith.no/xmlstds/epj/meta/2008-02-20"),
            };
        }

        public MessageType MessageType => MessageType.EPJEKSTRAKT;

        public MessageVersion MessageVersion => MessageVersion.v10;

        public void Validate()
        {
            SerializeMessage(true);
        }
    }
}
