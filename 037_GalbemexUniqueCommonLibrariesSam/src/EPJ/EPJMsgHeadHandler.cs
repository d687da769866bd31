namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ
{
    using EPJEkstrakt;
    using Common.Interfaces;
    using Common;
    using Common.XmlClasses;
    using System;
    using System.Collections.Generic;
    using System.Collections;
    using System.IO;
    using System.Xml;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt.XmlClasses;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;


    /// <summary>
    /// MessageHandler for EPJ MsgHead.
    /// NOTE: If MsgHead contains an EPJ Ekstrakt as payload, this element MUST be the first element in the payload collection.
    /// </summary>
    public class EPJMsgHeadHandler : MsgHead.MsgHeadHandler, IEPJMsgHeadHandler
    {
        #region | Props and vars |

        protected Node _currentNodeTarget;
        protected IEnumerator _nodeEnum;

        /// <summary>
        /// Holds an EPJEkstraktHandler for this EPJMsgHead.
        /// Method for serialization is overrriden so that it combines the internal message list with this and returns serialized output.
        /// </summary>
        protected EPJEkstraktHandler _epjEkstrakt = new EPJEkstraktHandler();

        #endregion


        #region | ctor |

        public EPJMsgHeadHandler()
        {
        }

        /// <summary>
        /// Creates an EPJ MsgHead.
        /// The MsgHead has to be created from a message created by this framework.
        /// This is because the first element in the payload collection has to be an EPJ Ekstrakt, and the framework enforces and knows this.
        /// </summary>
        public EPJMsgHeadHandler(Stream ms, bool verifySchema) : base(ms, verifySchema)
        {
            // A message with no payloads is accepted as it is, and the extract stays empty.
            int payloadCount = PayloadCount;
            if (payloadCount == 0)
                return;

            //EPJ messages is not valid without the EPJ Ekstrakt. First payload (may) be an EPJ Ekstrakt.            
            int validIndex = GetEPJEkstraktIndex();
            if (validIndex == -1)
                throw new Exception("EPJ message is not valid. No attachments is of type EPJ Ekstrakt.");

            GetPayloadAtIndex(validIndex, out MemoryStream payload);
            // Any payload that fails to deserialize here throws, which aborts construction.
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces.IMessage msg = MessageSerializer.DeserializeMessageAutoDetect(payload, verifySchema);
            if (msg.MessageType != MessageType.EPJEKSTRAKT)
                throw new Exception("EPJ message is not valid. The first attachment in the MsgHead is not an EPJ Ekstrakt.");

            _epjEkstrakt = (EPJEkstraktHandler)msg;
            List<IEPJMessage> addtionalMessages = new List<IEPJMessage>();
            // Every payload other than the extract is deserialized. Only those that implement
            // IEPJMessage are kept.
            for (int i=0; i<payloadCount; i++)
            {
                if (i == validIndex)
                    continue;

                GetPayloadAtIndex(i, out MemoryStream content);
                Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces.IMessage message = MessageSerializer.DeserializeMessageAutoDetect(content, verifySchema);
                if (message is IEPJMessage epjMessage)
                    addtionalMessages.Add(epjMessage);    //Saved for later processing.
            }

            //Set all additional messages to their nodes.
            foreach (IEPJMessage message in addtionalMessages)
            {
                //NOTE: Will throw exception on zero matches
                Node node = null;
                // A failed lookup is swallowed, and a document with no matching node is dropped
                // without any error.
                try
                {
                    node = _epjEkstrakt.Find(message.KomponentId);
                }
                catch (Exception) { }

                if (node != null)
                    node.Document = message;
            }
        }

        /// <summary>
        /// Finds the subject content (the epj-ekstrakt, if any).
        /// </summary>
        private int GetEPJEkstraktIndex()
        {
            for (int i = 0; i < this.PayloadCount; i++)
            {
                GetPayloadAtIndex(i, out MemoryStream ms);
                // The stream is rewound before loading, because the payload stream may already
                // have been read.
                ms.Position = 0;
                XmlDocument doc = new XmlDocument();
                doc.Load(ms);

                // The comparison is ordinal and case-sensitive on both the local name and the
                // namespace URI.
                if (doc.DocumentElement != null
                    && string.Compare(doc.DocumentElement.LocalName, "Node", false) == 0
                    && string.Compare(doc.DocumentElement.NamespaceURI, "http://www.kith.no/xmlstds/epj/EPJEkstrakt/2008-02-20", false) == 0)
                {
                    //Found it.
                    return i;
                }
            }

            return -1;
        }

        protected override string XsltResourceName()
        {
            return "PLO-v1.5-2html.xsl";
        }

        #endregion


        #region IEPJMsgHeadHandler

        public MessageType MessageType
        {
            get { return MessageType.EPJMSGHEAD; }
        }

        /// <summary>
        /// Add an document to top of the EPj Ekstrakt. MUST BE DONE FIRST for EPJ messages.
        /// </summary>
        public string AddTopLevelDocument(IEPJMessage message)
        {
            // A null parentId attaches the document directly under the root node of the extract.
            return AddDocument(parentId: null, message);
        }

        /// <summary>
        /// Add an EPJ message as a document to the EPJ Ekstrakt.
        /// </summary>
        /// <returns>The komponentId for the added document</returns>
        public string AddDocument(string parentId, IEPJMessage message)
        {
            if (message == null)
                throw new Exception("Message was null in AddDocument()");

            Node upperNode = _epjEkstrakt.Node;
            // With an empty parent ID, the document goes under the root node. Otherwise the parent
            // must already exist, or the call throws.
            if (!string.IsNullOrEmpty(parentId))
            {
                Node matchByParentId = _epjEkstrakt.Node.Find(parentId);
                if (matchByParentId == null)
                    throw new Exception("Unable to find parent node with id: " + parentId);
               
                upperNode = matchByParentId;
            }

            Node newNode = CreateNode(message);

            //Create child node if it doesnt exists
            if (upperNode.__NodeCollection == null)
                upperNode.__NodeCollection = new NodeCollection();

            //Add the node to the parent
            upperNode.__NodeCollection.Add(newNode);
            // Returns the ID copied from the message. It may be null if the message has none.
            return newNode.__komponentID;
        }

        public void TargetTopLevelDocumentNode()
        {
            _currentNodeTarget = _epjEkstrakt.Node;
            // Resetting the cursor makes the next GetNextDocumentNode call start at the first
            // child.
            _nodeEnum = null;
        }

        public void TargetDocumentNode(string komponentId)
        {
            _currentNodeTarget = null;
            _nodeEnum = null;
            // If there is no match, Find's failure propagates to the caller.
            _currentNodeTarget = _epjEkstrakt.Find(komponentId);
        }

        public bool GetNextDocumentNode(out basiskomponenttype? basiskomponenttype, out string komponenttype,
                                        out informasjonskategori? informasjonskategori, out string komponentId, out int numberOfChildren)
        {
            if (_currentNodeTarget == null)
                throw new Exception("Unable to get next document node, current target is null.");

            numberOfChildren = 0;
            komponentId = null;
            informasjonskategori = null;
            komponenttype = null;
            basiskomponenttype = null;

            // The shared cursor moves forward one child per call. It returns null once the
            // children run out or when there is no child collection.
            Node currentNode = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.MessageHandlerTargetingBase.GetNext<Node>(_currentNodeTarget.__NodeCollection, ref _nodeEnum);

            if (currentNode == null)
                return false;

            // A child that has no collection of its own counts as having no children.
            numberOfChildren = currentNode.__NodeCollection?.Count ?? 0;
            komponentId = currentNode.__komponentID;

            if (currentNode.__informasjonskategoriSpecified)
                informasjonskategori = currentNode.__informasjonskategori;

            komponenttype = currentNode.__komponenttype;

            if (currentNode.__basiskomponenttypeSpecified)
                basiskomponenttype = currentNode.__basiskomponenttype;

            return true;
        }

        public IEPJMessage GetDocument(string komponentId)
        {
            // This throws if no node matches, or if a node has no attached document.
            return _epjEkstrakt.Find(komponentId).Document;
        }

        #endregion


        #region | Class helpers |

        protected static Node CreateNode(IEPJMessage message)
        {
            Node node = new Node
            {
                basiskomponenttype = message.Basiskomponenttype,
                __komponenttype = GetFullKomponenttype(message.Komponenttype),
                informasjonskategori = message.Informasjonskategori,
                __komponentID = message.KomponentId,
                Document = message
            };

            return node;
        }

        private static string GetFullKomponenttype(string komponenttype)
        {
            // A prefixed value is kept as it is. For example "1" becomes "2.16.578.1.12.4.1.6.1",
            // and a value that is already prefixed is not prefixed again. A null komponenttype
            // throws here.
            if (komponenttype.StartsWith("2.16.578.1.12.4.1.6."))
                return komponenttype;

            return "2.16.578.1.12.4.1.6." + komponenttype;
        }

        #endregion


        #region | Message handling |

        /// <summary>
        /// Serializes this MessageHandlers internalised data to a stream.
        /// </summary>
        public override MemoryStream SerializeMessage(bool verifySchema)
        {
            // The payload list is rebuilt from scratch on every call, so serializing twice does
            // not duplicate attachments.
            base.ClearPayloadList();
            base.AddDocumentTarget();
            base.AddRefDocTarget();

            MemoryStream epjEkstrakt = _epjEkstrakt.SerializeMessage(verifySchema);
            // The extract is always the first payload. Reading a message back depends on this, so
            // the order must not change.
            base.AddPayload(epjEkstrakt);

            //Add each epjMessage to the list of payload
            List<Node> epjMsgNodes = _epjEkstrakt.CreateNodeList();
            // One document target, ref-doc target and payload is added per node, in the order
            // CreateNodeList returns them. Each node's Document must be a MessageHandler, or the
            // cast throws.
            foreach (Node node in epjMsgNodes)
            {
                base.AddDocumentTarget();
                base.AddRefDocTarget();

                MessageHandler epj_msg = (MessageHandler)node.Document;
                MemoryStream payload = epj_msg.SerializeMessage(verifySchema);
                base.AddPayload(payload);
            }


            return base.SerializeMessage(verifySchema);
        }

        #endregion
    }

}
