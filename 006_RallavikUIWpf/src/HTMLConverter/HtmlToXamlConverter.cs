// A plain HTML-to-XAML converter beside the token kinds of the HTMLConverter folder (HtmlTokenType.cs), for its one
// caller, Converters/HtmlToFlowDocumentConverter.cs: it turns an
// HTML snippet into flow-content XAML that TextRange.Load(stream, DataFormats.Xaml) reads. p/div give a Paragraph,
// br a LineBreak, b/strong Bold, i/em Italic, u Underline, ul/ol/li a List of ListItems; other tags pass their text through.
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace HTMLConverter
{
    public static class HtmlToXamlConverter
    {
        private static readonly XNamespace Xaml = "http://schemas.microsoft.com/winfx/2006/xaml/presentation";

        /// <summary>
        /// Converts the HTML to a FlowDocument (asFlowDocument) or to a Section, both in the WPF presentation namespace.
        /// </summary>
        public static string ConvertHtmlToXaml(string htmlString, bool asFlowDocument)
        {
            XElement root = new XElement(Xaml + (asFlowDocument ? "FlowDocument" : "Section"));
            // The open elements, innermost last, each with the HTML tag that opened it (null where the content made it).
            List<KeyValuePair<string, XElement>> open = new List<KeyValuePair<string, XElement>>();
            open.Add(new KeyValuePair<string, XElement>(null, root));
            int position = 0;
            string value;
            HtmlTokenType token;
            while ((token = NextToken(htmlString ?? "", ref position, out value)) != HtmlTokenType.EOF)
            {
                switch (token)
                {
                    case HtmlTokenType.Text:
                        if (value.Trim().Length == 0 && !IsInlineContainer(Top(open)))
                            break;
                        InlineParent(open).Add(new XText(WebUtility.HtmlDecode(value)));
                        break;
                    case HtmlTokenType.OpeningTagStart:
                    case HtmlTokenType.EmptyTagEnd:
                        Open(open, value, token == HtmlTokenType.EmptyTagEnd);
                        break;
                    case HtmlTokenType.ClosingTagStart:
                        int match = open.FindLastIndex(entry => entry.Key == value);
                        if (match > 0)
                            open.RemoveRange(match, open.Count - match);
                        break;
                }
            }
            return root.ToString(SaveOptions.DisableFormatting);
        }

        private static void Open(List<KeyValuePair<string, XElement>> open, string tag, bool empty)
        {
            string inline = tag == "b" || tag == "strong" ? "Bold" : tag == "i" || tag == "em" ? "Italic" : tag == "u" ? "Underline" : null;
            if (tag == "br")
                InlineParent(open).Add(new XElement(Xaml + "LineBreak"));
            else if (inline != null && !empty)
                Push(open, tag, InlineParent(open), new XElement(Xaml + inline));
            else if ((tag == "p" || tag == "div") && !empty)
                Push(open, tag, BlockParent(open), new XElement(Xaml + "Paragraph"));
            else if ((tag == "ul" || tag == "ol") && !empty)
                Push(open, tag, BlockParent(open), tag == "ol"
                    ? new XElement(Xaml + "List", new XAttribute("MarkerStyle", "Decimal")) : new XElement(Xaml + "List"));
            else if (tag == "li" && !empty)
            {
                // A new item ends the open one; outside a list, a list is made.
                while (Top(open).Name.LocalName != "List" && Top(open).Name.LocalName != "Section" && Top(open).Name.LocalName != "FlowDocument")
                    open.RemoveAt(open.Count - 1);
                if (Top(open).Name.LocalName != "List")
                    Push(open, null, Top(open), new XElement(Xaml + "List"));
                Push(open, tag, Top(open), new XElement(Xaml + "ListItem"));
            }
        }

        private static XElement Top(List<KeyValuePair<string, XElement>> open)
        {
            return open[open.Count - 1].Value;
        }

        private static void Push(List<KeyValuePair<string, XElement>> open, string tag, XElement parent, XElement element)
        {
            parent.Add(element);
            open.Add(new KeyValuePair<string, XElement>(tag, element));
        }

        private static bool IsBlockContainer(XElement element)
        {
            string name = element.Name.LocalName;
            return name == "Section" || name == "FlowDocument" || name == "ListItem";
        }

        private static bool IsInlineContainer(XElement element)
        {
            string name = element.Name.LocalName;
            return name == "Paragraph" || name == "Bold" || name == "Italic" || name == "Underline";
        }

        /// <summary>
        /// A block goes into the innermost section or list item: open paragraphs and inlines end before it.
        /// </summary>
        private static XElement BlockParent(List<KeyValuePair<string, XElement>> open)
        {
            while (!IsBlockContainer(Top(open)))
                open.RemoveAt(open.Count - 1);
            return Top(open);
        }

        /// <summary>
        /// Text and inlines go into the innermost paragraph or inline; outside one, a paragraph (in a list, an item) is made.
        /// </summary>
        private static XElement InlineParent(List<KeyValuePair<string, XElement>> open)
        {
            while (!IsInlineContainer(Top(open)))
                Push(open, null, Top(open), new XElement(Xaml + (Top(open).Name.LocalName == "List" ? "ListItem" : "Paragraph")));
            return Top(open);
        }

        /// <summary>
        /// Reads the token at position: Text (whitespace collapsed), OpeningTagStart or EmptyTagEnd (for a tag closed by "/>")
        /// with the tag's lower-case name, ClosingTagStart with the name, Comment (also for declarations), or EOF.
        /// </summary>
        private static HtmlTokenType NextToken(string html, ref int position, out string value)
        {
            value = null;
            if (position >= html.Length)
                return HtmlTokenType.EOF;
            int start = position;
            bool tag = html[position] == '<' && position + 1 < html.Length
                && (char.IsLetter(html[position + 1]) || html[position + 1] == '/' || html[position + 1] == '!' || html[position + 1] == '?');
            if (!tag)
            {
                int next = html.IndexOf('<', position + 1);
                position = next < 0 ? html.Length : next;
                StringBuilder text = new StringBuilder();
                foreach (char c in html.Substring(start, position - start))
                    if (!(c == ' ' || c == '\t' || c == '\r' || c == '\n') || text.Length == 0 || text[text.Length - 1] != ' ')
                        text.Append(c == '\t' || c == '\r' || c == '\n' ? ' ' : c);
                value = text.ToString();
                return HtmlTokenType.Text;
            }
            if (string.CompareOrdinal(html, position, "<!--", 0, 4) == 0)
            {
                int end = html.IndexOf("-->", position + 4, StringComparison.Ordinal);
                position = end < 0 ? html.Length : end + 3;
                return HtmlTokenType.Comment;
            }
            bool closing = html[position + 1] == '/';
            position += closing ? 2 : 1;
            int nameStart = position;
            while (position < html.Length && (char.IsLetterOrDigit(html[position]) || html[position] == ':' || html[position] == '-'))
                position++;
            value = html.Substring(nameStart, position - nameStart).ToLowerInvariant();
            // Attributes are skipped, quoted values whole (they may hold '>').
            char quote = '\0';
            for (; position < html.Length && (quote != '\0' || html[position] != '>'); position++)
                if (quote == '\0' && (html[position] == '"' || html[position] == '\''))
                    quote = html[position];
                else if (html[position] == quote)
                    quote = '\0';
            bool empty = position > start && html[position - 1] == '/';
            position = Math.Min(position + 1, html.Length);
            if (html[start + 1] == '!' || html[start + 1] == '?')
                return HtmlTokenType.Comment;
            return closing ? HtmlTokenType.ClosingTagStart : empty ? HtmlTokenType.EmptyTagEnd : HtmlTokenType.OpeningTagStart;
        }
    }
}
