// Stand-in for Infragistics.Win.UltraWinGrid.ExcelExport (Infragistics NetAdvantage grid-to-Excel exporter): writes
// the grid's visible columns and rows as an Excel 2003 XML workbook (SpreadsheetML), which Excel opens.
using System;
using System.Collections.Generic;
using System.IO;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
    public class UltraGridExcelExporter : System.ComponentModel.Component
    {
        public UltraGridExcelExporter() { }
        public UltraGridExcelExporter(System.ComponentModel.IContainer container) { if (container != null) container.Add(this); }

        public event EndExportEventHandler EndExport;

        public void Export(UltraGrid grid, string fileName) { Export((UltraGridBase)grid, fileName); }

        /// <summary>Writes the grid's visible columns (in their shown order and captions) and visible rows to the file.</summary>
        public void Export(UltraGridBase grid, string fileName)
        {
            var cols = new List<UltraGridColumn>();
            foreach (UltraGridColumn c in grid.DisplayLayout.Bands[0].Columns) if (!c.Hidden && !c.IsChaptered) cols.Add(c);
            cols.Sort((a, b) => a.Header.VisiblePosition != b.Header.VisiblePosition ? a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition) : a.Index.CompareTo(b.Index));
            var sb = new StringBuilder();
            sb.AppendLine("<?xml version=\"1.0\"?>");
            sb.AppendLine("<?mso-application progid=\"Excel.Sheet\"?>");
            sb.AppendLine("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">");
            sb.AppendLine("<Worksheet ss:Name=\"Sheet1\"><Table>");
            sb.Append("<Row>");
            foreach (var c in cols) sb.Append("<Cell><Data ss:Type=\"String\">").Append(SecurityElement.Escape(c.Header.Caption ?? c.Key)).Append("</Data></Cell>");
            sb.AppendLine("</Row>");
            foreach (UltraGridRow r in grid.Rows)
            {
                if (r.HiddenResolved) continue;
                sb.Append("<Row>");
                foreach (var c in cols)
                {
                    var cell = r.Cells[c];
                    object v = cell.Value;
                    bool number = (v is int || v is long || v is short || v is decimal || v is double || v is float) && cell.ValueListResolved == null;
                    string text = number ? Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture) : cell.Text;
                    sb.Append("<Cell><Data ss:Type=\"").Append(number ? "Number" : "String").Append("\">").Append(SecurityElement.Escape(text ?? "")).Append("</Data></Cell>");
                }
                sb.AppendLine("</Row>");
            }
            sb.AppendLine("</Table></Worksheet></Workbook>");
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
            EndExport?.Invoke(this, new EndExportEventArgs(false));
        }
    }

    public class EndExportEventArgs : EventArgs { public EndExportEventArgs(bool canceled) { Canceled = canceled; } public bool Canceled { get; private set; } }
    public delegate void EndExportEventHandler(object sender, EndExportEventArgs e);
}

namespace Infragistics.Excel
{
    /// <summary>Workbook of the Infragistics Excel library; only the namespace is imported by the callers.</summary>
    public class Workbook { }
}

namespace Infragistics.Win.UltraWinToolbars
{
    /// <summary>Toolbars manager of the Infragistics toolbars library; only the namespace is imported by the callers.</summary>
    public class UltraToolbarsManager : System.ComponentModel.Component { }
}

namespace Infragistics.Win.UltraWinToolTip
{
    /// <summary>Tool-tip manager of the Infragistics library; only the namespace is imported by the callers.</summary>
    public class UltraToolTipManager : System.ComponentModel.Component { }
}

namespace Infragistics.Win.UltraWinTree
{
    /// <summary>Tree control of the Infragistics library (a WinForms TreeView); only the namespace is imported by the callers.</summary>
    public class UltraTree : TreeView, System.ComponentModel.ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
}

namespace Infragistics.Win.UltraWinListView
{
    /// <summary>List view of the Infragistics library (a WinForms ListView); only the namespace is imported by the callers.</summary>
    public class UltraListView : ListView, System.ComponentModel.ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
}

namespace Infragistics.UltraChart.Core.Layers
{
    /// <summary>A layer of the chart; only the namespace is imported by the callers.</summary>
    public class ChartLayer { }
}

namespace Infragistics.UltraChart.Core.Layout
{
    /// <summary>Layout of the chart; only the namespace is imported by the callers.</summary>
    public class ChartLayout { }
}
