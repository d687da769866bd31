/*
 * Decodes a base64 XML message from a remittance or remittance response and flattens it into
 * display rows for a list box. BindData decodes the payload into an XmlDocument, then DrawXml
 * walks it depth first, turning each element and attribute into a Field whose header, font,
 * colour, margin and visibility depend on the node name. Text, CDATA and declaration content are
 * appended to whichever Field is current, held in _item between recursive calls. A Field is moved
 * into Fields only when the next element or attribute begins. Fields and _item stay on the control
 * between BindData calls.
 */
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Xml;
using System.Xml.Linq;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlViewXml.xaml
    /// </summary>

    public partial class ctrlViewXml : UserControl
    {
        /// <summary>
        /// Row under construction; it collects text from the nodes that follow until the next
        /// element or attribute moves it into Fields.
        /// </summary>
        private Field _item;
        private Remittance _remittance;
        private RemittanceResponse _remittanceResponse;
        private XmlDocument _xml;

        public ctrlViewXml()
        {
            InitializeComponent();

            Fields = new ObservableCollection<Field>();
        }

        public ObservableCollection<Field> Fields { get; set; }

        /// <summary>
        /// Walks the decoded document into Fields, starting at its first child, then binds the list
        /// box to the filled collection.
        /// </summary>
        public void BindData(Remittance rem)
        {
            _remittance = rem;
            _xml = ConvertBas64ToXml(rem);

            DrawXml(_xml.FirstChild);
            FieldsListBox.ItemsSource = Fields;
        }

        public void BindData(RemittanceResponse remResp)
        {
            _remittanceResponse = remResp;
            _xml = ConvertBas64ToXml(remResp);

            DrawXml(_xml.FirstChild);
            FieldsListBox.ItemsSource = Fields;
        }

        private void DrawXml(XmlNode node)
        {
            // Each call handles one node, then recurses into its attributes and then its children,
            // so rows come out in document order with each element's attributes right after it.
            switch (node.NodeType) {
                case XmlNodeType.Element:
                    // if previous item contains data then save!
                    if (_item != null) {
                        Fields.Add(_item);
                    }

                    _item = new Field();

                    // Header elements start a section with a translated caption, 16pt dark blue
                    // text and a 20-unit top gap; other elements show their raw name at size 12.
                    if (IsElementHeaderNode(node.Name)) {
                        _item.Header = TranslateHeaderNode(node.Name);
                        _item.FontSize = 16;
                        _item.Color = Brushes.DarkBlue;
                        _item.Margin = new Thickness(10, 20, 0, 0);
                    }
                    else {
                        _item.Header = TranslateNode(node.Name);
                        _item.FontSize = 12;

                        // Only an element with no child nodes turns blue: <Code>42</Code> has a
                        // text child and stays black, while <Code/> turns blue.
                        if (IsElementAlone(node))
                        {
                            _item.Color = Brushes.Blue;
                        }
                    }

                    // Elements named div, p or b get a collapsed row, and text directly inside
                    // them is appended to that hidden row.
                    _item.Visibility = SetVisibilityOnElemennt(node.Name);
                    break;
                case XmlNodeType.Attribute:
                    // if previous item contains data then save!
                    if (_item != null) {
                        Fields.Add(_item);
                    }

                    // The attribute's value arrives as its text child in the recursion below, so
                    // id="5" ends as Header "id: " and Text ": 5", indented 30.
                    _item = new Field();
                    _item.Header += TranslateAttributeNode(node.Name);
                    _item.Margin = new Thickness(30, 0, 0, 0);
                    break;
                case XmlNodeType.Text:
                case XmlNodeType.CDATA:
                    _item.Text += ": " + node.Value;
                    break;
                case XmlNodeType.Comment:
                    break;
                case XmlNodeType.ProcessingInstruction:
                case XmlNodeType.XmlDeclaration:
                    // get version etc
                    if (_item == null) {
                        _item = new Field();
                    }
                    _item.Text += node.Name + ": ";
                    _item.Text += node.Value + " ";
                    break;
            }



            // go throw all attributes
            if (node.Attributes != null) {
                foreach (XmlAttribute attr in node.Attributes) {
                    DrawXml(attr);
                }
            }

            // go throw all child nodes
            foreach (XmlNode child in node.ChildNodes) {
                DrawXml(child);
            }
        }

        private XmlDocument ConvertBas64ToXml(Remittance rem)
        {

            byte[] data = Base64Helper.FromBase64(rem.MessageBase64);
            string decodedString = Encoding.UTF8.GetString(data);

            // Response-type messages are loaded as decoded; other types go through the prefix
            // rewrite and comment filtering below.
            if (rem.MessageType == OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.REMITTANCE_RESPONSE) { // response
                XmlDocument xmldoc = new XmlDocument();
                // A null resolver keeps the parser from fetching external DTDs or entities.
                xmldoc.XmlResolver = null;
                xmldoc.LoadXml(decodedString);
                return xmldoc;
            }

            // Everything before the first "<Type" is cut and replaced by a "<Message>" opening
            // tag, so the rebuilt root is named Message and gets a header caption.
            int index = decodedString.IndexOf("<Type");
            StringBuilder sbmess = new StringBuilder(decodedString);
            sbmess.Remove(0, index);
            sbmess.Insert(0, "<Message>");

            XmlDocument xmlmess = new XmlDocument();
            xmlmess.XmlResolver = null;
            xmlmess.LoadXml(sbmess.ToString());

            StringBuilder sbContent = new StringBuilder();


            // Drops each line whose trimmed start is "<!--", along with the lines after it up to
            // the one whose trimmed end is "-->"; a comment spanning three lines loses all three.
            StringReader rd = new StringReader(xmlmess.InnerXml);
            string line;
            while ((line = rd.ReadLine()) != null) {
                if (!line.TrimStart().StartsWith("<!--")) {
                    sbContent.AppendLine(line);
                }
                else if (line.TrimStart().StartsWith("<!--")) {
                    while (line != null && !line.TrimEnd().EndsWith("-->")) {
                        line = rd.ReadLine();
                    }
                }

            }
            xmlmess.LoadXml(sbContent.ToString());

            return xmlmess;
        }

        public XmlDocument ConvertBas64ToXml(RemittanceResponse remResp)
        {
            try
            {
                byte[] data = Base64Helper.FromBase64(remResp.MessageBase64);
                XDocument doc = XDocument.Parse(Encoding.UTF8.GetString(data));

                // Moves every element into no namespace, so a prefixed ns:Patient becomes Patient
                // and matches the header names.
                foreach (var node in doc.Root.DescendantsAndSelf())
                {
                    if (node.Name.Namespace != XNamespace.None)
                    {
                        node.Name = XNamespace.None.GetName(node.Name.LocalName);
                    }

                    if (node.Attributes().Any(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None))
                    {
                        // Namespace declarations map to null, which ReplaceAttributes skips;
                        // prefixed attributes are rebuilt with only their local name and value.
                        node.ReplaceAttributes(node.Attributes().Select(a => a.IsNamespaceDeclaration ? null : a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                    }
                }

                XmlDocument xmlmess = new XmlDocument();
                xmlmess.XmlResolver = null;
                // XDocument.ToString leaves out the XML declaration, so it does not become the
                // node DrawXml starts from.
                xmlmess.LoadXml(doc.ToString());

                StringBuilder sbContent = new StringBuilder();


                StringReader rd = new StringReader(xmlmess.InnerXml);
                string line;
                while ((line = rd.ReadLine()) != null)
                {
                    if (!line.TrimStart().StartsWith("<!--"))
                    {
                        sbContent.AppendLine(line);
                    }
                    else if (line.TrimStart().StartsWith("<!--"))
                    {
                        while (line != null && !line.TrimEnd().EndsWith("-->"))
                        {
                            line = rd.ReadLine();
                        }
                    }

                }
                xmlmess.LoadXml(sbContent.ToString());

                return xmlmess;
            }
            catch (Exception ee)
            {
                // Any decoding, parsing or filtering failure is rethrown as a plain Exception
                // whose message is a fixed prefix plus the original message; the original
                // exception is not attached.
                throw new Exception("Något gick fel vid konvertering av base64 meddelande. " + ee.Message);
            }
        }

        private string TranslateAttributeNode(string name)
        {
            return name + ": ";
        }

        /// <summary>
        /// Handles the same eight names IsElementHeaderNode accepts, so a name added to one switch
        /// needs adding to the other; any other name falls back to itself plus a space.
        /// </summary>
        private string TranslateHeaderNode(string name)
        {
            switch (name) {
                case "Message":
                    return Properties.Resources.ctrlViewXml_Element_Message;
                case "ServRprt":
                    return Properties.Resources.ctrlViewXml_Element_ServRprt;
                case "ServReq":
                    return Properties.Resources.ctrlViewXml_Element_ServReq;
                case "Event":
                    return Properties.Resources.ctrlViewXml_Element_Event;
                case "Patient":
                    return Properties.Resources.ctrlViewXml_Element_Patient;
                case "ServProvider":
                    return Properties.Resources.ctrlViewXml_Element_ServProvider;
                case "CopyDest":
                    return Properties.Resources.ctrlViewXml_Element_CopyDest;
                case "Requester":
                    return Properties.Resources.ctrlViewXml_Element_Requester;
                default:
                    return name + " ";
            }
        }

        private string TranslateNode(string name)
        {
            return name;
        }

        private bool IsElementHeaderNode(string name)
        {
            switch (name) {
                case "Message":
                case "ServRprt":
                case "ServReq":
                case "Event":
                case "Patient":
                case "ServProvider":
                case "CopyDest":
                case "Requester":
                    return true;
            }
            return false;
        }

        private bool IsElementAlone(XmlNode node)
        {
            if (node.ChildNodes.Count > 0)
                return false;

            return true;
        }

        private Visibility SetVisibilityOnElemennt(string name)
        {
            if (name == "div" || name == "p" || name == "b")
            {
                return Visibility.Collapsed;
            }
            else
            {
                return Visibility.Visible;
            }
        }
    }

    /// <summary>
    /// One display row: by default black 11pt text indented 10, and Visible, because that is the
    /// Visibility enum's zero value.
    /// </summary>
    public class Field
    {
        public Field()
        {
            Color = Brushes.Black;
            FontSize = 11;
            Margin = new Thickness(10, 0, 0, 0);
        }

        public Brush Color { get; set; }

        public double FontSize { get; set; }

        public string Header { get; set; }

        public Thickness Margin { get; set; }

        public string Text { get; set; }

        public Visibility Visibility { get; set; }
    }
}
