using System.Linq;
using System.Xml.Linq;
using HTMLConverter;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class HtmlToXamlConverterTests
    {
        /// <summary>
        /// HtmlToFlowDocumentConverter loads this XAML into its document (TextRange.Load does not run under Mono): a Section
        /// of flow content, the text decoded, bold and line break kept, an open item ended by the next, loose text in a paragraph.
        /// </summary>
        [Fact]
        public void HtmlBecomesFlowContent()
        {
            XNamespace ns = "http://schemas.microsoft.com/winfx/2006/xaml/presentation";
            XElement section = XDocument.Parse(HtmlToXamlConverter.ConvertHtmlToXaml(
                "<p class=\"a>b\">Tann &amp; <b>bro</b><br/>neste</p>\n<ul><li>en<li>to</ul>slutt", false)).Root;

            Assert.Equal(ns + "Section", section.Name);
            Assert.Equal(new[] { "Paragraph", "List", "Paragraph" }, section.Elements().Select(e => e.Name.LocalName));
            XElement paragraph = section.Element(ns + "Paragraph");
            Assert.Equal(new[] { "Bold", "LineBreak" }, paragraph.Elements().Select(e => e.Name.LocalName));
            Assert.Equal("Tann & bro", ((XText)paragraph.FirstNode).Value + paragraph.Element(ns + "Bold").Value);
            Assert.Equal(new[] { "en", "to" }, section.Element(ns + "List").Elements(ns + "ListItem").Select(i => i.Value));
            Assert.Equal("slutt", section.Elements().Last().Value);
        }
    }
}
