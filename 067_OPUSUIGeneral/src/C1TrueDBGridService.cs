/*
 * Writes the contents of a C1TrueDBGrid out to files. TDBExportExcel asks the user for a path in a
 * save dialog and passes it to the grid's own exporter for the chosen type. ExportToExcel writes
 * UTF-16 tab-separated text, with every value in double quotes and a tab after each field, and
 * optional caption, header and footer lines. It checks column visibility in the first one or two
 * splits by column index. Grids with three or more splits go to ExportMultipleSplitsToExcel, which
 * walks each split's visible display columns in order. Both writers trace any exception and return
 * false.
 */
using System;
using System.Text;
using C1.Win.C1TrueDBGrid;
using System.IO;

namespace OPUS.UI.General
{
    public class C1TrueDBGridService
    {

         
        public C1TrueDBGridService()
	{
            
	}


        /// <summary>
        /// Exports the grid content to a .xls sheet by opening Save File 
        /// dialog frame
        /// </summary>
        /// <param name="TDBGrid">The grid object to be exported</param>
        public static  void TDBExportExcel(C1.Win.C1TrueDBGrid.C1TrueDBGrid TDBGrid)
        {
            System.Windows.Forms.SaveFileDialog saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            saveFileDialog1.FileName = "";
            // The filter has three entries, and FilterIndex counts them from 1, so 1 is xls, 2 is
            // htm and 3 is pdf.
            saveFileDialog1.Filter = "Excel .xls|*.xls|html |*.htm|PDF |*.pdf";
            // A cancelled dialog ends the method without exporting.
            if (saveFileDialog1.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                return;
            switch (saveFileDialog1.FilterIndex)
            {
                case 1:
                    TDBGrid.ExportToExcel(saveFileDialog1.FileName);
                    break;
                case 2:
                    TDBGrid.ExportToHTML(saveFileDialog1.FileName);
                    break;
                case 3:
                    TDBGrid.ExportToPDF(saveFileDialog1.FileName);
                    break;
                // Any other index falls back to the Excel exporter.
                default:
                    TDBGrid.ExportToExcel(saveFileDialog1.FileName);
                    break;
            }
        }


        /// <summary>
        /// Exports the Grid content to a csv file that can be directly read by excel.
        /// </summary>
        /// <param name="grid">C1TrueDbGrid</param>
        /// <param name="header">Include column names in export</param>
        /// <param name="footer">Include footer (column Totals) in export</param>
        /// <param name="file">path and filename to export to.</param>
        /// <returns>succes</returns>
        public static bool ExportToExcel(C1.Win.C1TrueDBGrid.C1TrueDBGrid grid, bool header, bool footer, string file)
        {
            // An empty path is replaced with a fixed file on drive C. A null path is not replaced,
            // so the StreamWriter constructor throws inside the try and the method returns false.
            if (file == "")
                file = @"c:\Export.csv";
            // With three or more splits the export walks split by split. One or two splits are
            // handled here, with one column index shared across splits.
            if (grid.Splits.Count > 2)
                return ExportMultipleSplitsToExcel(grid, header, footer, file);
            string tab = "\t";
            try
            {
                // Passing false overwrites any existing file. Encoding.Unicode writes UTF-16
                // little-endian with a byte order mark.
                using (StreamWriter writer = new StreamWriter(file, false,System.Text.Encoding.Unicode))

                {
                    int i;
                    string sIndivline = "";
                    string footerText = "";
                    // The grid caption and the first split's caption each get their own quoted
                    // line, and only when they are non-empty. The column-caption row follows them.
                    if (header)
                    {
                        if (grid.Caption.Length > 0)
                        {
                            sIndivline = "\"" + grid.Caption + "\"";
                            writer.WriteLine(sIndivline);
                            sIndivline = "";
                        }
                        if (grid.Splits[0].Caption.Length > 0)
                        {
                            sIndivline = "\"" + grid.Splits[0].Caption + "\"";
                            writer.WriteLine(sIndivline);
                            sIndivline = "";
                        }
                        // Column j is written when it is visible in split 0, or with two splits in
                        // either split. The same test is repeated for the data and footer rows so
                        // all lines keep the same columns. Each split's DisplayColumns is indexed
                        // with the same j as grid.Columns.
                        for (int j = 0; j < grid.Columns.Count; j++)
                        {
                            if (grid.Splits.Count > 1)
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible || grid.Splits[1].DisplayColumns[j].Visible)
                                    sIndivline = sIndivline + "\"" + grid.Columns[j].Caption + "\"" + tab;
                            }
                            else
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible)
                                    sIndivline = sIndivline + "\"" + grid.Columns[j].Caption + "\"" + tab;
                            }
                        }

                        // Every field is followed by a tab, so each line ends with a trailing tab.
                        writer.WriteLine(sIndivline);
                        sIndivline = "";
                    }

                    // Writes one line per grid row, using the cell value at row i and column j
                    // converted with ToString.
                    for (i = 0; i < grid.RowCount; i++)
                    {
                        for (int j = 0; j < grid.Columns.Count; j++)
                        {
                            if (grid.Splits.Count > 1)
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible || grid.Splits[1].DisplayColumns[j].Visible)
                                    sIndivline = sIndivline + "\"" + grid[i, j].ToString() + "\"" + tab;
                            }
                            else
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible)
                                    sIndivline = sIndivline + "\"" + grid[i, j].ToString() + "\"" + tab;
                            }
                        }
                        writer.WriteLine(sIndivline);
                        sIndivline = "";
                    }
                    // The footer comes after a blank line, as one row of column footer texts.
                    if (footer)
                    {
                        for (int j = 0; j < grid.Columns.Count; j++)
                        {
                            if (grid.Splits.Count > 1)
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible || grid.Splits[1].DisplayColumns[j].Visible)
                                {
                                    footerText = grid.Columns[j].FooterText;
                                    // Spaces are removed from all footer texts, numeric or not.
                                    // When IsNumber accepts the result, it is reparsed and
                                    // rewritten in the current culture's default format. For
                                    // example, "1 250.00" becomes "1250.00" and then "1250" in a
                                    // culture that uses '.' as the decimal separator.
                                    footerText = footerText.Replace(" ", ""); //remove whitspace so convert function will work
                                    if (OPUS.General.Functions.IsNumber(footerText))
                                    {
                                        footerText = Convert.ToDouble(footerText).ToString();
                                    }
                                    sIndivline = sIndivline + "\"" + footerText + "\"" + tab;
                                }
                            }
                            else
                            {
                                if (grid.Splits[0].DisplayColumns[j].Visible)
                                {
                                    footerText = grid.Columns[j].FooterText;
                                    footerText = footerText.Replace(" ", ""); //remove whitspace so convert function will work
                                    if (OPUS.General.Functions.IsNumber(footerText))
                                    {
                                        footerText = Convert.ToDouble(footerText).ToString();
                                    }
                                    sIndivline = sIndivline + "\"" + footerText + "\"" + tab;
                                }
                            }
                        }
                        writer.WriteLine("");
                        writer.WriteLine(sIndivline);
                    }
                }
            }
            catch (Exception ex)
            {
                // The using block has already closed the writer when this runs. The caller only
                // sees false; the message goes to the trace output.
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Each visible display column of each split becomes one output column, in split order. A
        /// column visible in several splits appears once per split. The header flag controls only
        /// the grid caption; the split-caption and column-caption lines are always written.
        /// </summary>
        private static bool ExportMultipleSplitsToExcel(C1.Win.C1TrueDBGrid.C1TrueDBGrid grid, bool header, bool footer, string file)
        {
            string tab = "\t";
            try
            {
                using (StreamWriter writer = new StreamWriter(file, false, System.Text.Encoding.Unicode))
                {
                    string sIndivline = string.Empty;
                    string sSplitHeader = string.Empty;
                    string sHeader = string.Empty;
                    string footerText = string.Empty;
                    if (header && grid.Caption.Length > 0)
                    {
                        sIndivline = "\"" + grid.Caption + "\"";
                        writer.WriteLine(sIndivline);
                        sIndivline = string.Empty;
                    }
                    foreach (Split split in grid.Splits)
                    {
                        // Each split caption is followed by one tab per visible column, so it sits
                        // above the first column of its block. For example, split "A" with two
                        // visible columns gives "\"A\"\t\t", and the next split's caption starts
                        // in the third column.
                        sSplitHeader += "\"" + split.Caption + "\"";
                        foreach (C1DisplayColumn col in split.DisplayColumns)
                        {
                            if (col.Visible)
                            {
                                sSplitHeader += tab;
                                sHeader += "\"" + col.DataColumn.Caption + "\"" + tab;
                                // Footer texts are gathered in the same pass as the captions and
                                // written as they are, without the space removal or numeric
                                // rewrite used for one or two splits.
                                footerText += "\"" + col.DataColumn.FooterText + "\"" + tab;
                            }
                        }
                    }
                    writer.WriteLine(sSplitHeader);
                    writer.WriteLine(sHeader);
                    for (int i = 0; i < grid.RowCount; i++)
                    {
                        foreach (Split split in grid.Splits)
                        {
                            foreach (C1DisplayColumn col in split.DisplayColumns)
                            {
                                if (col.Visible)
                                {
                                    // CellText(i) gives the text of the column's cell at row i.
                                    sIndivline += "\"" + col.DataColumn.CellText(i) + "\"" + tab;
                                }

                            }
                        }
                        writer.WriteLine(sIndivline);
                        sIndivline = string.Empty;
                    }
                    if (footer)
                    {
                        // The footer line is built from the caption pass and written after a blank
                        // line.
                        writer.WriteLine(string.Empty);
                        writer.WriteLine(footerText);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including opening the file, is traced and reported as false.
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                return false;
            }
            return true;
        }
    }
}
