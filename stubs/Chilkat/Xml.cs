// Stand-in for Chilkat.Xml: an XML element tree with a movable "current" reference. The *2
// methods (NewChild2, GetParent2, GetRoot2) move the reference, as Chilkat's do; NewChild,
// GetChild and GetChildWithTag hand out a new object for the node.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;

namespace Chilkat
{
    public class Xml
    {
        private class Node
        {
            public string Tag = "unnamed";
            public string Content = "";
            public Node Parent;
            public readonly List<KeyValuePair<string, string>> Attributes = new List<KeyValuePair<string, string>>();
            public readonly List<Node> Children = new List<Node>();
        }

        private Node _node;
        private string _encoding = "utf-8";

        public Xml()
        {
            _node = new Node();
        }

        private Xml(Node node, string encoding)
        {
            _node = node;
            _encoding = encoding;
        }

        public string Tag
        {
            get { return _node.Tag; }
            set { _node.Tag = value; }
        }

        public string Content
        {
            get { return _node.Content; }
            set { _node.Content = value ?? ""; }
        }

        public string Encoding
        {
            get { return _encoding; }
            set { _encoding = value; }
        }

        public Xml NewChild(string tag, string content)
        {
            return new Xml(AddChild(tag, content), _encoding);
        }

        public void NewChild2(string tag, string content)
        {
            _node = AddChild(tag, content);
        }

        public bool GetParent2()
        {
            if (_node.Parent == null)
                return false;
            _node = _node.Parent;
            return true;
        }

        public void GetRoot2()
        {
            while (_node.Parent != null)
                _node = _node.Parent;
        }

        public Xml GetChild(int index)
        {
            if (index < 0 || index >= _node.Children.Count)
                return null;
            return new Xml(_node.Children[index], _encoding);
        }

        public Xml GetChildWithTag(string tag)
        {
            Node child = FindChild(tag);
            return child == null ? null : new Xml(child, _encoding);
        }

        /// <summary>Moves the node that tree stands on (with its subtree) under the current node.</summary>
        public bool AddChildTree(Xml tree)
        {
            Node node = tree._node;
            if (node.Parent != null)
                node.Parent.Children.Remove(node);
            node.Parent = _node;
            _node.Children.Add(node);
            return true;
        }

        public int NumChildrenHavingTag(string tag)
        {
            int count = 0;
            foreach (Node child in _node.Children)
            {
                if (child.Tag == tag)
                    count++;
            }
            return count;
        }

        /// <summary>The index-th (0-based) child with the tag, or null.</summary>
        public Xml GetNthChildWithTag(string tag, int index)
        {
            foreach (Node child in _node.Children)
            {
                if (child.Tag == tag && index-- == 0)
                    return new Xml(child, _encoding);
            }
            return null;
        }

        public string GetChildContent(string tag)
        {
            Node child = FindChild(tag);
            return child == null ? null : child.Content;
        }

        public bool AddAttribute(string name, string value)
        {
            _node.Attributes.Add(new KeyValuePair<string, string>(name, value ?? ""));
            return true;
        }

        public string GetAttrValue(string name)
        {
            foreach (var attribute in _node.Attributes)
            {
                if (attribute.Key == name)
                    return attribute.Value;
            }
            return null;
        }

        /// <summary>The current node and its subtree, with an XML declaration.</summary>
        public string GetXml()
        {
            var sb = new StringBuilder();
            sb.Append("<?xml version=\"1.0\" encoding=\"").Append(_encoding).Append("\" ?>\r\n");
            Write(sb, _node, 0);
            return sb.ToString();
        }

        public bool LoadXml(string xml)
        {
            try
            {
                var document = new XmlDocument();
                document.LoadXml(xml);
                _node = Read(document.DocumentElement, null);
                return true;
            }
            catch (XmlException)
            {
                return false;
            }
        }

        /// <summary>LoadXml with Chilkat's autoTrim: the content of each node is trimmed when it is set.</summary>
        public bool LoadXml2(string xml, bool autoTrim)
        {
            if (!LoadXml(xml))
                return false;
            if (autoTrim)
                Trim(_node);
            return true;
        }

        public int NumChildren
        {
            get { return _node.Children.Count; }
        }

        /// <summary>Moves the reference to the first child; false (and no move) when there is none.</summary>
        public bool FirstChild2()
        {
            if (_node.Children.Count == 0)
                return false;
            _node = _node.Children[0];
            return true;
        }

        /// <summary>Moves the reference to the next sibling; false (and no move) at the last one.</summary>
        public bool NextSibling2()
        {
            return MoveSibling(1);
        }

        /// <summary>Moves the reference to the previous sibling; false (and no move) at the first one.</summary>
        public bool PreviousSibling2()
        {
            return MoveSibling(-1);
        }

        private bool MoveSibling(int step)
        {
            if (_node.Parent == null)
                return false;
            var siblings = _node.Parent.Children;
            int index = siblings.IndexOf(_node) + step;
            if (index < 0 || index >= siblings.Count)
                return false;
            _node = siblings[index];
            return true;
        }

        private static void Trim(Node node)
        {
            node.Content = node.Content.Trim();
            foreach (Node child in node.Children)
                Trim(child);
        }

        public bool SaveXml(string path)
        {
            try
            {
                // File.WriteAllText always writes UTF-8 here, whatever the Encoding property names
                // in the declaration; Chilkat's SaveXml writes the document in that encoding.
                File.WriteAllText(path, GetXml());
                return true;
            }
            catch (IOException)
            {
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                return false;
            }
        }

        private Node AddChild(string tag, string content)
        {
            var child = new Node { Tag = tag, Content = content ?? "", Parent = _node };
            _node.Children.Add(child);
            return child;
        }

        /// <summary>
        /// Only a direct child whose tag equals the whole argument matches, for GetChildWithTag and
        /// GetChildContent alike; Chilkat also reads the argument as a path of tags through nested
        /// children.
        /// </summary>
        private Node FindChild(string tag)
        {
            foreach (Node child in _node.Children)
            {
                if (child.Tag == tag)
                    return child;
            }
            return null;
        }

        private static Node Read(XmlElement element, Node parent)
        {
            var node = new Node { Tag = element.Name, Parent = parent };
            foreach (XmlAttribute attribute in element.Attributes)
                node.Attributes.Add(new KeyValuePair<string, string>(attribute.Name, attribute.Value));
            var text = new StringBuilder();
            foreach (XmlNode child in element.ChildNodes)
            {
                if (child is XmlElement)
                    node.Children.Add(Read((XmlElement)child, node));
                else if (child is XmlText || child is XmlCDataSection)
                    text.Append(child.Value);
            }
            node.Content = text.ToString();
            return node;
        }

        private static void Write(StringBuilder sb, Node node, int depth)
        {
            sb.Append(' ', depth * 4).Append('<').Append(node.Tag);
            foreach (var attribute in node.Attributes)
                sb.Append(' ').Append(attribute.Key).Append("=\"").Append(Escape(attribute.Value, true)).Append('"');
            if (node.Children.Count == 0)
            {
                if (node.Content.Length == 0)
                    sb.Append(" />\r\n");
                else
                    sb.Append('>').Append(Escape(node.Content, false)).Append("</").Append(node.Tag).Append(">\r\n");
                return;
            }
            sb.Append('>').Append(Escape(node.Content, false)).Append("\r\n");
            foreach (Node child in node.Children)
                Write(sb, child, depth + 1);
            sb.Append(' ', depth * 4).Append("</").Append(node.Tag).Append(">\r\n");
        }

        private static string Escape(string value, bool attribute)
        {
            var sb = new StringBuilder(value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"));
            if (attribute)
                sb.Replace("\"", "&quot;");
            return sb.ToString();
        }
    }
}
