using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Globalization;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Main;

namespace OPUS.UI.General
{
    /// <summary>
    /// For 007 frm_StatusSok/frm_StatusAjour, 018 frmMunicipalityTypeSupport, 055 frmToday and 006
    /// PerioStatisticsViewModel/DeviationStatisticsViewModel: a generic list report that prints one table of a
    /// DataSet (or the rows of a grid) as columns. The page header holds the title, the sub title and the two
    /// selection lines above one column header per printed column; the detail holds one row per data row. The
    /// row styles (022 RowStyle) choose the printed columns, their order (VisiblePosition), header text, data
    /// field, format and width (Width in inches, else ColumnWidth in tenths of 0.39 inch, as 007's
    /// AdjustColumWidthsBeforePrint counts it, with a 0.05 inch gap per column).
    /// </summary>
    public class rptDynamicDataset : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>Paper layout the caller may set before printing (055 sets Landscape_LetterA4).</summary>
        public enum ReportLayout
        {
            Portrait_LetterA4,
            Landscape_LetterA4
        }

        /// <summary>Widest print width of a portrait A4/Letter page (inches), as 007 counts it.</summary>
        private const float PortraitWidth = 7.086611F;
        private const float ColumnGap = 0.05F;

        public ReportLayout _layout = ReportLayout.Portrait_LetterA4;

        private readonly PageHeader pageHeader = new PageHeader();
        private readonly Detail detail = new Detail();
        private readonly ReportFooter reportFooter = new ReportFooter();
        private readonly PageFooter pageFooter = new PageFooter();
        private readonly List<TextBox> _cells = new List<TextBox>();
        private readonly bool _autoOrientation;
        private float _columnsWidth;
        private int _rowIndex;

        /// <summary>How the detail rows are told apart (shaded or underlined rows).</summary>
        public ReportAlternateType AltenateType { get; set; } = ReportAlternateType.None;

        /// <summary>Pages a watermark prints on (kept; the stand-in engine draws no watermark).</summary>
        public string WatermarkPrintOnPages { get; set; }

        /// <summary>
        /// Prints the table <paramref name="tableName"/> of <paramref name="dataSet"/>.
        /// </summary>
        /// <param name="autoOrientation">True: the page turns to landscape when the columns do not fit a portrait page.</param>
        /// <param name="title">First header line.</param>
        /// <param name="subTitle">Second header line (printed after the rows instead when <paramref name="subTitleAsFooter"/>).</param>
        /// <param name="selection1">Third header line.</param>
        /// <param name="selection2">Fourth header line.</param>
        /// <param name="printDate">Prints today's date in the page footer.</param>
        /// <param name="pageNumbers">Prints the page number in the page footer.</param>
        /// <param name="fontSize">Font size (points) of the column headers and rows.</param>
        /// <param name="headerHeight">Least height of the page header's text lines (inches).</param>
        /// <param name="subTitleAsFooter">True: the sub title prints in the report footer.</param>
        public rptDynamicDataset(DataSet dataSet, string tableName, List<RowStyle> rowStyles, bool autoOrientation,
            string title, string subTitle, string selection1, string selection2, bool printDate, bool pageNumbers,
            float fontSize, float headerHeight, bool subTitleAsFooter)
        {
            _autoOrientation = autoOrientation;
            DataSource = dataSet;
            DataMember = tableName;
            DataTable table = dataSet == null || tableName == null ? null : dataSet.Tables[tableName];
            Build(table, rowStyles, title, subTitle, selection1, selection2, printDate, pageNumbers, fontSize,
                headerHeight, subTitleAsFooter);
        }

        /// <summary>
        /// Prints the grid rows as shown: their band's visible columns in visible order with their captions
        /// and the cells' shown texts.
        /// </summary>
        public rptDynamicDataset(Infragistics.Win.UltraWinGrid.RowsCollection rows, int fontSize, bool autoOrientation,
            string title, string subTitle, string selection1, string selection2)
        {
            _autoOrientation = autoOrientation;
            var table = new DataTable("Rows");
            var styles = new List<RowStyle>();
            if (rows != null && rows.Band != null)
            {
                var columns = new List<Infragistics.Win.UltraWinGrid.UltraGridColumn>();
                foreach (Infragistics.Win.UltraWinGrid.UltraGridColumn column in rows.Band.Columns)
                    if (!column.Hidden) columns.Add(column);
                columns.Sort((a, b) => a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition));
                foreach (var column in columns)
                {
                    table.Columns.Add(column.Key, typeof(string));
                    styles.Add(new RowStyle
                    {
                        DataField = column.Key,
                        HeaderText = column.Header.Caption,
                        VisiblePosition = styles.Count + 1,
                        // Grid pixels at 96 per inch.
                        Width = Math.Max(column.Width, 30) / 96F
                    });
                }
                foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in rows)
                {
                    if (row.Hidden) continue;
                    var values = new object[columns.Count];
                    for (int i = 0; i < columns.Count; i++) values[i] = row.Cells[columns[i]].Text;
                    table.Rows.Add(values);
                }
            }
            var dataSet = new DataSet();
            dataSet.Tables.Add(table);
            DataSource = dataSet;
            DataMember = table.TableName;
            Build(table, styles, title, subTitle, selection1, selection2, true, true, fontSize, 0.4F, false);
        }

        private void Build(DataTable table, List<RowStyle> rowStyles, string title, string subTitle, string selection1,
            string selection2, bool printDate, bool pageNumbers, float fontSize, float headerHeight, bool subTitleAsFooter)
        {
            var styles = new List<RowStyle>();
            if (rowStyles != null && rowStyles.Count > 0)
                styles.AddRange(rowStyles);
            else if (table != null)
                foreach (DataColumn c in table.Columns)
                    styles.Add(new RowStyle { DataField = c.ColumnName, HeaderText = c.Caption, VisiblePosition = c.Ordinal + 1, Width = 1F });
            // Stable order by VisiblePosition.
            var ordered = new List<KeyValuePair<int, RowStyle>>();
            for (int i = 0; i < styles.Count; i++) ordered.Add(new KeyValuePair<int, RowStyle>(i, styles[i]));
            ordered.Sort((a, b) => a.Value.VisiblePosition != b.Value.VisiblePosition
                ? a.Value.VisiblePosition.CompareTo(b.Value.VisiblePosition) : a.Key.CompareTo(b.Key));

            if (fontSize <= 0) fontSize = 10F;
            var font = new Font("Arial", fontSize);
            var boldFont = new Font("Arial", fontSize, FontStyle.Bold);
            float rowHeight = fontSize / 72F * 1.6F;

            // Header lines: title bold and larger, then the sub title (unless it goes to the footer) and selections.
            float y = 0F;
            var lines = new List<string> { title };
            if (!subTitleAsFooter) lines.Add(subTitle);
            lines.Add(selection1);
            lines.Add(selection2);
            for (int i = 0; i < lines.Count; i++)
            {
                if (string.IsNullOrWhiteSpace(lines[i]) && i > 0) continue;
                float h = i == 0 ? (fontSize + 4F) / 72F * 1.6F : rowHeight;
                pageHeader.Controls.Add(new Label
                {
                    Name = "lblHeader" + i, Text = lines[i] ?? string.Empty, Left = 0F, Top = y, Height = h, Width = PortraitWidth,
                    Font = i == 0 ? new Font("Arial", fontSize + 4F, FontStyle.Bold) : font
                });
                y += h;
            }
            y = Math.Max(y, headerHeight);

            float x = 0F;
            foreach (var pair in ordered)
            {
                RowStyle style = pair.Value;
                float width = style.Width > 0F ? style.Width
                    : style.ColumnWidth > 0 ? style.ColumnWidth / 10F * 0.39F : 1F;
                pageHeader.Controls.Add(new Label
                {
                    Name = "lblColumn" + pair.Key, Text = style.HeaderText ?? style.DataField ?? string.Empty,
                    Left = x, Top = y, Width = width, Height = rowHeight, Font = boldFont
                });
                var cell = new TextBox
                {
                    Name = "txtColumn" + pair.Key, DataField = style.DataField, OutputFormat = style.Format,
                    Left = x, Top = 0F, Width = width, Height = rowHeight, Font = font
                };
                _cells.Add(cell);
                detail.Controls.Add(cell);
                x += width + ColumnGap;
            }
            _columnsWidth = x;
            pageHeader.Controls.Add(new Line { Name = "lineHeader", X1 = 0F, X2 = Math.Max(x, 0.1F), Y1 = y + rowHeight, Y2 = y + rowHeight, Top = y + rowHeight });
            pageHeader.Height = y + rowHeight + 0.05F;
            pageHeader.Name = "pageHeader";
            detail.Height = rowHeight;
            detail.Name = "detail";
            detail.Format += new EventHandler(detail_Format);

            reportFooter.Name = "reportFooter";
            if (subTitleAsFooter && !string.IsNullOrEmpty(subTitle))
            {
                reportFooter.Controls.Add(new Label { Name = "lblFooter", Text = subTitle, Left = 0F, Top = 0.1F, Width = PortraitWidth, Height = rowHeight, Font = font });
                reportFooter.Height = rowHeight + 0.1F;
            }
            else
                reportFooter.Height = 0F;

            pageFooter.Name = "pageFooter";
            pageFooter.Height = rowHeight;
            if (printDate)
                pageFooter.Controls.Add(new Label { Name = "lblDate", Text = DateTime.Today.ToShortDateString(), Left = 0F, Top = 0F, Width = 2F, Height = rowHeight, Font = font });
            if (pageNumbers)
                pageFooter.Controls.Add(new TextBox { Name = "txtPage", SummaryType = SummaryType.PageCount, Left = 5F, Top = 0F, Width = 2F, Height = rowHeight, Font = font, Alignment = TextAlignment.Right });

            PrintWidth = Math.Max(x, 1F);
            Sections.Add(pageHeader);
            Sections.Add(detail);
            Sections.Add(reportFooter);
            Sections.Add(pageFooter);
            ReportStart += new EventHandler(rptDynamicDataset_ReportStart);
        }

        /// <summary>Orientation from _layout, or from the columns' width when the caller asked for it.</summary>
        private void rptDynamicDataset_ReportStart(object sender, EventArgs e)
        {
            _rowIndex = 0;
            bool landscape = _layout == ReportLayout.Landscape_LetterA4 || (_autoOrientation && _columnsWidth > PortraitWidth);
            PageSettings.Orientation = landscape ? PageOrientation.Landscape : PageOrientation.Portrait;
        }

        /// <summary>Tells the rows apart as AltenateType asks: every other row shaded, or a line under the rows.</summary>
        private void detail_Format(object sender, EventArgs e)
        {
            bool odd = _rowIndex++ % 2 == 1;
            Color back = Color.Transparent;
            var line = BorderLineStyle.None;
            switch (AltenateType)
            {
                case ReportAlternateType.Color:
                case ReportAlternateType.UseColor:
                case ReportAlternateType.AlternateRow:
                    if (odd) back = Color.LightGray;
                    break;
                case ReportAlternateType.Line:
                case ReportAlternateType.AlternateALine:
                    line = BorderLineStyle.Solid;
                    break;
                case ReportAlternateType.Horizontal2:
                    if (odd) line = BorderLineStyle.Solid;
                    break;
            }
            foreach (TextBox cell in _cells)
            {
                cell.BackColor = back;
                cell.Border.BottomStyle = line;
            }
        }
    }
}
