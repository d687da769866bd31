// The node tree of the EPJ extract (root element Node) that EPJMsgHeadHandler and EPJEkstraktHandler use; for their
// uses: each node carries the EPJ meta attributes of the component it stands for, its child nodes, and (in memory) the
// component itself.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it, and each node below it.</summary>
    [Serializable]
    public class Node : EPJKomponent
    {
        [XmlElement(Type = typeof(Node), ElementName = "Node", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public NodeCollection __NodeCollection;

        /// <summary>The component this node stands for; it travels as its own payload of the MsgHead.</summary>
        [XmlIgnore]
        public IEPJMessage Document;

        /// <summary>This node or the first node below it with that component id, or null.</summary>
        public Node Find(string komponentId)
        {
            if (__komponentID == komponentId)
                return this;
            if (__NodeCollection != null)
            {
                foreach (Node child in __NodeCollection)
                {
                    Node found = child.Find(komponentId);
                    if (found != null)
                        return found;
                }
            }
            return null;
        }
    }

    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class NodeCollection : ArrayList
    {
        public Node Add(Node obj) { base.Add(obj); return obj; }
    }
}
