/*
 * Writes an Infragistics UltraGrid to an Excel file, either at a fixed default path or at a path
 * the user picks in a save dialog. The two-argument Export records that choice in _fileDialog and
 * then calls the one-argument Export, which builds a new exporter for each call and disposes it
 * afterwards.
 */
using System.IO;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Infragistics.Win;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for ExcelExporter.
    /// </summary>
    public class ExcelExporter
    {
        private UltraGridExcelExporter _excel;
        /// <summary>
        /// Set only by the two-argument Export and kept between calls, so while it is true the
        /// one-argument Export writes to whatever _fileName last held.
        /// </summary>
        private bool _fileDialog;
        private string _filePath = "c:\\OpusData\\Excel";
        private string _fileName = "ExcelExport.xls";

        public ExcelExporter()
        {

        }

        public void Export(UltraGrid grid)
        {
            _excel = new UltraGridExcelExporter();
            if (!_fileDialog)
            {
                // The defaults are restored before the folder is prefixed, so repeated calls build
                // c:\OpusData\Excel\ExcelExport.xls each time instead of prefixing the folder
                // again.
                _filePath = "c:\\OpusData\\Excel";
                _fileName = "ExcelExport.xls";
                if (!Directory.Exists(_filePath))
                {
                    Directory.CreateDirectory(_filePath);
                }
                _fileName = _filePath + "\\" + _fileName;
            }
            //Show the waitcursor
            Cursor c = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            //Genrate the excel file
            _excel.Export(grid, _fileName);
            //Reset the cursor
            Cursor.Current = c;

            _excel.Dispose();
            _excel = null;
        }

        public void Export(UltraGrid grid, bool fileDialog)
        {
            _fileDialog = fileDialog;
            if (fileDialog)
            {
                SaveFileDialog fd = new SaveFileDialog();
                fd.Filter = "Excel files (*.xls)|*.xls|All files (*.*)|*.*";
                fd.FilterIndex = 1;
                fd.RestoreDirectory = true;
                // On Cancel the method returns before exporting and leaves _fileName unchanged.
                if (fd.ShowDialog() == DialogResult.OK)
                {
                    _fileName = fd.FileName;
                }
                else
                {
                    return;
                }
            }
            Export(grid);
        }
    }
}
