using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace OPUS.UI.General
{
    /// <summary>
    /// For 018 frmPaymentSpecification's export: writes what a grid shows to a
    /// separated-values file.
    /// </summary>
    public static class rptDynamicDatasetUtils
    {
        /// <summary>
        /// Writes the title on the first line, then the visible columns' header texts (in display order), then
        /// one line per row with the cells' shown texts, all separated by <paramref name="separator"/>. A value
        /// holding the separator, a quote or a line break is quoted.
        /// </summary>
        public static void ExportGridtoValueSeparatedFile(OpusDataGridView grid, string title, string path, ValueSeparator separator)
        {
            string sep = SeparatorText(separator);
            var columns = new List<DataGridViewColumn>();
            foreach (DataGridViewColumn c in grid.Columns)
                if (c.Visible) columns.Add(c);
            columns.Sort((a, b) => a.DisplayIndex.CompareTo(b.DisplayIndex));

            using (var writer = new StreamWriter(path, false, Encoding.UTF8))
            {
                if (!string.IsNullOrEmpty(title))
                    writer.WriteLine(Quote(title, sep));
                var values = new List<string>();
                foreach (var c in columns) values.Add(Quote(c.HeaderText, sep));
                writer.WriteLine(string.Join(sep, values));
                foreach (DataGridViewRow row in grid.Rows)
                {
                    if (row.IsNewRow || !row.Visible) continue;
                    values.Clear();
                    foreach (var c in columns)
                    {
                        object v = row.Cells[c.Index].FormattedValue;
                        values.Add(Quote(v == null ? string.Empty : Convert.ToString(v), sep));
                    }
                    writer.WriteLine(string.Join(sep, values));
                }
            }
        }

        private static string SeparatorText(ValueSeparator separator)
        {
            switch (separator)
            {
                case ValueSeparator.Tab: return "\t";
                case ValueSeparator.Colon: return ":";
                case ValueSeparator.SemiColon: return ";";
                case ValueSeparator.Comma: return ",";
                case ValueSeparator.Dot: return ".";
                default: return " ";
            }
        }

        private static string Quote(string value, string sep)
        {
            if (value == null) return string.Empty;
            if (value.Contains(sep) || value.Contains("\"") || value.Contains("\n") || value.Contains("\r"))
                return "\"" + value.Replace("\"", "\"\"") + "\"";
            return value;
        }
    }
}
