/*
 * Converts a bound HTML string into a FlowDocument for display. HtmlToXamlConverter turns the HTML
 * into XAML, which is encoded as UTF-8 and loaded over the whole content range of a new document.
 * The document uses Microsoft Sans Serif at size 11. Binding is one-way only.
 */
using System;
using System.Windows;
using System.Windows.Media;
using System.Windows.Data;
using System.Windows.Documents;
using System.Text;
using System.IO;

using HTMLConverter;

namespace Rallavik.UI.Wpf.Converters
{
    public class HtmlToFlowDocumentConverter : IValueConverter
    {
        public Object Convert(Object value, Type targetType, Object parameter, System.Globalization.CultureInfo culture)
        {
            if (value != null)
            {
                FlowDocument doc = new FlowDocument();
                doc.FontSize = 11;
                FontFamily font = new FontFamily("Microsoft Sans Serif");
                doc.FontFamily = font;
                string xaml = HtmlToXamlConverter.ConvertHtmlToXaml(value.ToString(), false);
                using (MemoryStream stream = new MemoryStream(new UTF8Encoding().GetBytes(xaml)))
                {
                    new TextRange(doc.ContentStart, doc.ContentEnd).Load(stream, DataFormats.Xaml);
                }
                return doc;
            }
            else
            {
                // Null is passed through, so the target receives null rather than an empty
                // document.
                return value;
            }
        }

        public System.Object ConvertBack(System.Object value, System.Type targetType, System.Object parameter, System.Globalization.CultureInfo culture)
        {
            throw new System.NotImplementedException();
        }
    }
}
