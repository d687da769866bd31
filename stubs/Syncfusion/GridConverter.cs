// Stand-in for Syncfusion.Windows.Controls.Grid.Converter (Syncfusion.GridConverter.Wpf) and Syncfusion.XlsIO.ExcelVersion
// (Syncfusion.XlsIO.Base), not served: the export 006 calls. The grid's shown columns and rows are written as an
// Excel XML spreadsheet (SpreadsheetML, which Excel opens whatever the version asked for).
using System.Windows.Controls;
using System.Xml;
using Syncfusion.XlsIO;

namespace Syncfusion.XlsIO
{
    public enum ExcelVersion
    {
        Excel97to2003,
        Excel2007,
        Excel2010,
        Excel2013
    }
}

namespace Syncfusion.Windows.Controls.Grid.Converter
{
    public static class GridDataControlExtensions
    {
        /// <summary>
        /// The version argument is ignored in this stub, which always writes an XML spreadsheet;
        /// Syncfusion writes a binary .xls workbook for Excel97to2003 and an .xlsx workbook for the
        /// later versions.
        /// </summary>
        public static void ExportToExcel(this GridDataControl grid, string fileName, ExcelVersion version)
        {
            const string ss = "urn:schemas-microsoft-com:office:spreadsheet";
            using (XmlWriter w = XmlWriter.Create(fileName, new XmlWriterSettings { Indent = true }))
            {
                w.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                w.WriteStartElement("Workbook", ss);
                w.WriteStartElement("Worksheet", ss);
                w.WriteAttributeString("Name", ss, "Sheet1");
                w.WriteStartElement("Table", ss);
                w.WriteStartElement("Row", ss);
                foreach (DataGridColumn column in grid.Columns)
                    WriteCell(w, ss, column.Header == null ? "" : column.Header.ToString());
                w.WriteEndElement();
                foreach (object item in grid.Items)
                {
                    w.WriteStartElement("Row", ss);
                    foreach (DataGridColumn column in grid.Columns)
                    {
                        TextBlock cell = column.GetCellContent(item) as TextBlock;
                        WriteCell(w, ss, cell == null ? "" : cell.Text);
                    }
                    w.WriteEndElement();
                }
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
            }
        }

        private static void WriteCell(XmlWriter w, string ss, string text)
        {
            w.WriteStartElement("Cell", ss);
            w.WriteStartElement("Data", ss);
            w.WriteAttributeString("Type", ss, "String");
            w.WriteString(text);
            w.WriteEndElement();
            w.WriteEndElement();
        }
    }
}
