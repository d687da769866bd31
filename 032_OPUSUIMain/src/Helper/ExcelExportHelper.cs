/*
 * Writes a DataTable to an Excel file by binding it to a newly created grid and handing that grid
 * to the Infragistics exporter, which writes to the given file name.
 */
using System.Data;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.Global;

namespace OPUS.UI.Main.Helper
{
    public class ExcelExportHelper
    {
        public ExcelExportHelper()
        {
        }

        public void Export(DataTable table, string filename)
        {
            var grid = new OPUS.UI.Components.OpusUltraGrid
                       {
                           UltraGrid = {DataSource = table},
                       };

            var exporter = new UltraGridExcelExporter();
            exporter.Export(grid.UltraGrid, filename);
        }
    }
}
