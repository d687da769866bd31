// 007's payment list (InngGiro2.cmdExcel_Click) and status search (frm_StatusSok), 032's
// licence profiles and 006's deviation statistics hand it the rows they show (a DataSet of one table per sheet, or one
// DataTable), the file name the user chose and a writer on that file: it writes them as an Excel workbook in Excel's
// XML spreadsheet format, one worksheet per table, the column names as the first row, numbers as numbers, and closes
// the writer.
using System;
using System.Data;
using System.IO;
using System.Security;

namespace OPUS.BusinessLogic.Helpers
{
    public static class ExcelHelper
    {
        public static void ToExcel(DataTable table, string fileName, StreamWriter writer)
        {
            DataSet ds = new DataSet();
            ds.Tables.Add(table.Copy());
            ToExcel(ds, fileName, writer);
        }

        public static void ToExcel(DataSet dataSet, string fileName, StreamWriter writer)
        {
            using (writer)
            {
                writer.WriteLine("<?xml version=\"1.0\"?>");
                writer.WriteLine("<?mso-application progid=\"Excel.Sheet\"?>");
                writer.WriteLine("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">");
                foreach (DataTable table in dataSet.Tables)
                {
                    string name = string.IsNullOrEmpty(table.TableName) ? Path.GetFileNameWithoutExtension(fileName) : table.TableName;
                    writer.WriteLine("<Worksheet ss:Name=\"" + SecurityElement.Escape(name) + "\"><Table>");
                    writer.Write("<Row>");
                    foreach (DataColumn column in table.Columns)
                        writer.Write(Cell("String", column.ColumnName));
                    writer.WriteLine("</Row>");
                    foreach (DataRow row in table.Rows)
                    {
                        writer.Write("<Row>");
                        foreach (DataColumn column in table.Columns)
                        {
                            object value = row[column];
                            bool number = value is byte || value is short || value is int || value is long || value is float || value is double || value is decimal;
                            writer.Write(Cell(number ? "Number" : "String", value == DBNull.Value ? "" : Convert.ToString(value, number ? System.Globalization.CultureInfo.InvariantCulture : System.Globalization.CultureInfo.CurrentCulture)));
                        }
                        writer.WriteLine("</Row>");
                    }
                    writer.WriteLine("</Table></Worksheet>");
                }
                writer.WriteLine("</Workbook>");
            }
        }

        private static string Cell(string type, string text)
        {
            return "<Cell><Data ss:Type=\"" + type + "\">" + SecurityElement.Escape(text ?? "") + "</Data></Cell>";
        }
    }
}
