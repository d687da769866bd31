// Written from its callers (006's DeviationStatisticsViewModel, 007's frm_StatusSok and InngGiro2, 032's LicenseProfileUI),
// which save a table or a data set to a file they name "Excel XML|*.xml" and hand over a StreamWriter on it: an Excel XML
// spreadsheet (SpreadsheetML), one worksheet per table, a header row of the column names, then one row per data row
// (numbers as numbers, dates as dates, the rest as text). The writer is closed when done.
using System;
using System.Data;
using System.Globalization;
using System.IO;
using System.Xml;

namespace OPUS.BusinessLogic.Helpers
{
    public static class ExcelHelper
    {
        private const string Ss = "urn:schemas-microsoft-com:office:spreadsheet";

        public static void ToExcel(DataTable table, string fileName, StreamWriter writer)
        {
            DataSet set = new DataSet();
            set.Tables.Add(table.Copy());
            ToExcel(set, fileName, writer);
        }

        public static void ToExcel(DataSet set, string fileName, StreamWriter writer)
        {
            using (writer)
            using (XmlWriter xml = XmlWriter.Create(writer, new XmlWriterSettings { Indent = true }))
            {
                xml.WriteStartDocument();
                xml.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                xml.WriteStartElement("Workbook", Ss);
                xml.WriteAttributeString("xmlns", "ss", null, Ss);
                int sheet = 0;
                foreach (DataTable table in set.Tables)
                {
                    sheet++;
                    string name = string.IsNullOrEmpty(table.TableName) || table.TableName.StartsWith("Table")
                        ? Path.GetFileNameWithoutExtension(fileName) + (set.Tables.Count > 1 ? " " + sheet : "") : table.TableName;
                    xml.WriteStartElement("Worksheet", Ss);
                    xml.WriteAttributeString("Name", Ss, name.Length > 31 ? name.Substring(0, 31) : name);
                    xml.WriteStartElement("Table", Ss);
                    xml.WriteStartElement("Row", Ss);
                    foreach (DataColumn column in table.Columns)
                        WriteCell(xml, "String", column.ColumnName);
                    xml.WriteEndElement();
                    foreach (DataRow row in table.Rows)
                    {
                        if (row.RowState == DataRowState.Deleted)
                            continue;
                        xml.WriteStartElement("Row", Ss);
                        foreach (DataColumn column in table.Columns)
                            WriteValue(xml, row[column]);
                        xml.WriteEndElement();
                    }
                    xml.WriteEndElement();
                    xml.WriteEndElement();
                }
                xml.WriteEndElement();
                xml.WriteEndDocument();
            }
        }

        private static void WriteValue(XmlWriter xml, object value)
        {
            if (value == null || value == DBNull.Value)
                WriteCell(xml, "String", "");
            else if (value is DateTime)
                WriteCell(xml, "DateTime", ((DateTime)value).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture));
            else if (value is byte || value is short || value is int || value is long || value is decimal || value is double || value is float)
                WriteCell(xml, "Number", Convert.ToString(value, CultureInfo.InvariantCulture));
            else if (value is bool)
                WriteCell(xml, "Boolean", (bool)value ? "1" : "0");
            else
                WriteCell(xml, "String", value.ToString());
        }

        private static void WriteCell(XmlWriter xml, string type, string text)
        {
            xml.WriteStartElement("Cell", Ss);
            xml.WriteStartElement("Data", Ss);
            xml.WriteAttributeString("Type", Ss, type);
            xml.WriteString(text);
            xml.WriteEndElement();
            xml.WriteEndElement();
        }
    }
}
