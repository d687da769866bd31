// Stand-in for ComponentOne True DBGrid for WinForms (C1.Win.C1TrueDBGrid): the grid's exports. Each writes the shown
// columns (captions) and shown rows (their shown texts): Excel as an Excel 2003 XML workbook, HTML as a table, PDF as
// plain text pages in Helvetica.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    public partial class C1TrueDBGrid
    {
        /// <summary>Captions of the shown columns and the shown texts of the shown rows.</summary>
        private void ShownTable(out List<string> head, out List<List<string>> rows, out List<bool> numeric)
        {
            var v = View;
            var cols = new List<DataGridViewColumn>();
            foreach (var c in ViewColumns.Shown(v)) cols.Add(c);
            head = new List<string>();
            numeric = new List<bool>();
            foreach (var c in cols)
            {
                head.Add(c.HeaderText);
                var dc = DataColumnOfView(c.Index);
                var t = dc == null ? typeof(string) : dc.DataType;
                numeric.Add(t == typeof(int) || t == typeof(long) || t == typeof(short) || t == typeof(decimal) || t == typeof(double) || t == typeof(float));
            }
            rows = new List<List<string>>();
            foreach (DataGridViewRow r in v.Rows)
            {
                if (!r.Visible || r.IsNewRow) continue;
                var cells = new List<string>();
                foreach (var c in cols) cells.Add(Convert.ToString(r.Cells[c.Index].FormattedValue));
                rows.Add(cells);
            }
        }

        public void ExportToExcel(string fileName) { ExportToExcel(fileName, false); }

        /// <summary>Writes an Excel 2003 XML workbook.</summary>
        public void ExportToExcel(string fileName, bool selectedRowsOnly)
        {
            // selectedRowsOnly is never read, so every shown row is written whether it is selected
            // or not, whereas in the library passing true limits the export to the rows the user
            // has selected.
            List<string> head; List<List<string>> rows; List<bool> numeric;
            ShownTable(out head, out rows, out numeric);
            var sb = new StringBuilder();
            sb.AppendLine("<?xml version=\"1.0\"?>");
            sb.AppendLine("<?mso-application progid=\"Excel.Sheet\"?>");
            sb.AppendLine("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\"><Worksheet ss:Name=\"Sheet1\"><Table>");
            sb.Append("<Row>");
            foreach (var h in head) sb.Append("<Cell><Data ss:Type=\"String\">").Append(SecurityElement.Escape(h)).Append("</Data></Cell>");
            sb.AppendLine("</Row>");
            foreach (var r in rows)
            {
                sb.Append("<Row>");
                for (int i = 0; i < r.Count; i++)
                {
                    decimal d;
                    bool num = numeric[i] && decimal.TryParse(r[i], NumberStyles.Any, CultureInfo.CurrentCulture, out d);
                    string text = num ? decimal.Parse(r[i], NumberStyles.Any, CultureInfo.CurrentCulture).ToString(CultureInfo.InvariantCulture) : r[i];
                    sb.Append("<Cell><Data ss:Type=\"").Append(num ? "Number" : "String").Append("\">").Append(SecurityElement.Escape(text)).Append("</Data></Cell>");
                }
                sb.AppendLine("</Row>");
            }
            sb.AppendLine("</Table></Worksheet></Workbook>");
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
        }

        /// <summary>Writes an HTML page holding the grid as a table.</summary>
        public void ExportToHTML(string fileName)
        {
            List<string> head; List<List<string>> rows; List<bool> numeric;
            ShownTable(out head, out rows, out numeric);
            var sb = new StringBuilder();
            sb.AppendLine("<html><head><meta charset=\"utf-8\"><title>" + SecurityElement.Escape(Caption ?? "") + "</title></head><body>");
            if (!string.IsNullOrEmpty(Caption)) sb.AppendLine("<h3>" + SecurityElement.Escape(Caption) + "</h3>");
            sb.Append("<table border=\"1\" cellspacing=\"0\"><tr>");
            foreach (var h in head) sb.Append("<th>").Append(SecurityElement.Escape(h)).Append("</th>");
            sb.AppendLine("</tr>");
            foreach (var r in rows)
            {
                sb.Append("<tr>");
                for (int i = 0; i < r.Count; i++) sb.Append(numeric[i] ? "<td align=\"right\">" : "<td>").Append(SecurityElement.Escape(r[i])).Append("</td>");
                sb.AppendLine("</tr>");
            }
            sb.AppendLine("</table></body></html>");
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
        }

        /// <summary>Writes a PDF file: the table as text lines on A4 pages in landscape.</summary>
        public void ExportToPDF(string fileName)
        {
            List<string> head; List<List<string>> rows; List<bool> numeric;
            ShownTable(out head, out rows, out numeric);
            const float pageW = 842, pageH = 595, margin = 36, fontSize = 8, lineH = 11;
            int perPage = (int)((pageH - 2 * margin) / lineH) - 1;
            float colW = head.Count == 0 ? 0 : (pageW - 2 * margin) / head.Count;
            int maxChars = Math.Max(1, (int)(colW / (fontSize * 0.5f)));
            var pages = new List<string>();
            for (int start = 0; start == 0 || start < rows.Count; start += perPage)
            {
                var content = new StringBuilder();
                content.Append("BT /F1 ").Append(fontSize).AppendLine(" Tf");
                float y = pageH - margin;
                Action<List<string>> line = cells =>
                {
                    for (int i = 0; i < cells.Count; i++)
                    {
                        var t = cells[i] ?? "";
                        if (t.Length > maxChars) t = t.Substring(0, maxChars);
                        content.AppendFormat(CultureInfo.InvariantCulture, "1 0 0 1 {0:0.##} {1:0.##} Tm ({2}) Tj\n", margin + i * colW, y, PdfText(t));
                    }
                    y -= lineH;
                };
                line(head);
                for (int i = start; i < Math.Min(rows.Count, start + perPage); i++) line(rows[i]);
                content.AppendLine("ET");
                pages.Add(content.ToString());
                if (rows.Count == 0) break;
            }

            var objs = new List<string>();
            objs.Add("<< /Type /Catalog /Pages 2 0 R >>");
            var kids = new StringBuilder();
            for (int i = 0; i < pages.Count; i++) kids.Append(4 + i * 2).Append(" 0 R ");
            objs.Add("<< /Type /Pages /Kids [" + kids + "] /Count " + pages.Count + " >>");
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>");
            for (int i = 0; i < pages.Count; i++)
            {
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + pageW + " " + pageH + "] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + i * 2) + " 0 R >>");
                var bytes = Encoding.GetEncoding(1252).GetBytes(pages[i]);
                objs.Add("<< /Length " + bytes.Length + " >>\nstream\n" + pages[i] + "endstream");
            }
            var enc = Encoding.GetEncoding(1252);
            using (var ms = new MemoryStream())
            {
                Action<string> w = s => { var b = enc.GetBytes(s); ms.Write(b, 0, b.Length); };
                w("%PDF-1.4\n");
                var offsets = new List<long>();
                for (int i = 0; i < objs.Count; i++) { offsets.Add(ms.Position); w((i + 1) + " 0 obj\n" + objs[i] + "\nendobj\n"); }
                long xref = ms.Position;
                w("xref\n0 " + (objs.Count + 1) + "\n0000000000 65535 f \n");
                foreach (var o in offsets) w(o.ToString("D10") + " 00000 n \n");
                w("trailer\n<< /Size " + (objs.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
                File.WriteAllBytes(fileName, ms.ToArray());
            }
        }

        private static string PdfText(string s) { return s.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)"); }
    }
}
