/*
 * Builds a landscape, duplex ActiveReports report whose columns are generated at run time from a
 * list of RowStyle entries bound to one DataSet member. The parameterized constructor sets the
 * data source, the four report-header texts and the page settings, then calls CreateLayout.
 * CreateLayout places a header label in the page header for each entry and, when a data field is
 * given, a bound text box at the same offset in the detail section. CreateGrid adds border lines
 * around each label's area, and getInch converts the column widths. The parameterless constructor
 * only runs InitializeComponent, so that report has no columns.
 */
using System.Collections.Generic;
using System.Data;
using OPUS.Main;
using System.Drawing.Printing;

namespace Rallavik.UI.Wpf {
    /// <summary>
    /// Summary description for rptPatientBalanceReport.
    /// </summary>
    public class rptPatientBalanceReport : DataDynamics.ActiveReports.ActiveReport {
        /// <summary>
        /// Factor used by getInch: a ColumnWidth of 50 gives 50 / 10 * .39 = 1.95.
        /// </summary>
        const float _inch = .39f;
        /// <summary>
        /// Horizontal gap left between neighbouring columns.
        /// </summary>
        const float _space = .05f;

        private DataDynamics.ActiveReports.PageHeader gridHeader;
        private DataDynamics.ActiveReports.Detail gridDetails;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        private DataDynamics.ActiveReports.ReportHeader reportHeader;
        private DataDynamics.ActiveReports.Label header1;
        private DataDynamics.ActiveReports.Label header2;
        private DataDynamics.ActiveReports.Label header3;
        private DataDynamics.ActiveReports.Label header4;
        private DataDynamics.ActiveReports.ReportFooter reportFooter1;

        public rptPatientBalanceReport() {
            //  
            // Required for Windows Form Designer support  
            //  
            InitializeComponent();
        }

        #region Public Method
        public rptPatientBalanceReport(DataSet ds, string dataMember, List<RowStyle> list, string header1, string header2, string header3, string header4) {
            // Must run first, since it creates the header labels and sections that the following
            // lines and CreateLayout use.
            InitializeComponent();
            this.DataSource = ds;
            this.DataMember = dataMember;
            this.header1.Text = header1;
            this.header2.Text = header2;
            this.header3.Text = header3;
            this.header4.Text = header4;

            this.PageSettings.Duplex = Duplex.Horizontal;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;

            CreateLayout(list);
        }
        #endregion

        #region Create Layout
        private void CreateLayout(List<RowStyle> list) {
            DataDynamics.ActiveReports.Label label;
            DataDynamics.ActiveReports.TextBox txtBox;
            // Running left offset: with widths 1.95 and 1.0, the second column starts at 2.0 and
            // the offset then becomes 3.05.
            float space = 0;

            foreach (RowStyle item in list) {
                label = new DataDynamics.ActiveReports.Label();
                label.Top = 0;
                label.Left = space;
                label.Font = new System.Drawing.Font("Microsoft Sans Serif", 10);
                label.Text = item.HeaderText;
                label.Width = getInch(item.ColumnWidth);
                gridHeader.Controls.Add(label);

                // An entry without a data field gets a header only, but still takes up its width
                // in the offset.
                if (item.DataField != null) {
                    txtBox = new DataDynamics.ActiveReports.TextBox();
                    txtBox.Top = 0;
                    txtBox.Left = space;
                    txtBox.Width = label.Width;
                    txtBox.DataField = item.DataField;

                    if (item.Format != null) {
                        txtBox.OutputFormat = item.Format;
                    }
                    gridDetails.Controls.Add(txtBox);
                }
                space += label.Width + _space;
                CreateGrid(label);
                // Widens the printable area once the next gap would pass it; the new width
                // excludes that trailing gap.
                if ((space + _space) > this.PrintWidth) {
                    this.PrintWidth = space;
                }
            }

            // Trailing empty label after the last column, so that CreateGrid's left line for it
            // closes the right edge of the grid.
            label = new DataDynamics.ActiveReports.Label();
            label.Top = 0;
            label.Left = space;
            label.Font = new System.Drawing.Font("Microsoft Sans Serif", 12);
            gridHeader.Controls.Add(label);
            CreateGrid(label);
        }

        private float getInch(int mmValue) {
            return (mmValue / 10f * _inch);
        }

        /// <summary>
        /// Adds a top, a left and a bottom line matching the label's bounds to the detail section,
        /// so they repeat on every data row.
        /// </summary>
        private void CreateGrid(DataDynamics.ActiveReports.Label lb) {

            DataDynamics.ActiveReports.Line line = new DataDynamics.ActiveReports.Line();
            line.Y1 = lb.Bounds.Y;
            line.Y2 = lb.Bounds.Y;
            line.X1 = lb.Bounds.X;
            line.X2 = lb.Bounds.X + lb.Bounds.Width;

            gridDetails.Controls.Add(line);

            line = new DataDynamics.ActiveReports.Line();
            line.Y1 = lb.Bounds.Y;
            // Height is used as the bottom edge, which matches only because every label is placed
            // at Top 0.
            line.Y2 = lb.Bounds.Height;
            line.X1 = lb.Bounds.X;
            line.X2 = lb.Bounds.X;

            gridDetails.Controls.Add(line);

            line = new DataDynamics.ActiveReports.Line();
            line.Y1 = lb.Bounds.Height;
            line.Y2 = lb.Bounds.Height;
            line.X1 = lb.Bounds.X;
            line.X2 = lb.Bounds.X + lb.Bounds.Width;

            gridDetails.Controls.Add(line);

        }
        #endregion

        protected override void Dispose(bool disposing) {
            base.Dispose(disposing);
        }

        /// <summary>
        /// Header labels are stacked at tops 0, .252, .452 and .652; sections are added in print
        /// order.
        /// </summary>
        private void InitializeComponent() {
            new System.Resources.ResourceManager(typeof(rptPatientBalanceReport));
            this.gridHeader = new DataDynamics.ActiveReports.PageHeader();
            this.gridDetails = new DataDynamics.ActiveReports.Detail();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.reportHeader = new DataDynamics.ActiveReports.ReportHeader();
            this.header1 = new DataDynamics.ActiveReports.Label();
            this.header2 = new DataDynamics.ActiveReports.Label();
            this.header3 = new DataDynamics.ActiveReports.Label();
            this.header4 = new DataDynamics.ActiveReports.Label();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            ((System.ComponentModel.ISupportInitialize)(this.header1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.header2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.header3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.header4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // gridHeader
            // 
            this.gridHeader.Height = 0.4479167F;
            this.gridHeader.Name = "gridHeader";
            // 
            // gridDetails
            // 
            this.gridDetails.ColumnSpacing = 0F;
            this.gridDetails.Height = 0F;
            this.gridDetails.Name = "gridDetails";
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // reportHeader
            // 
            this.reportHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.header1,
            this.header2,
            this.header3,
            this.header4});
            this.reportHeader.Height = 1.112417F;
            this.reportHeader.Name = "reportHeader";
            // 
            // header1
            // 
            this.header1.Height = 0.252F;
            this.header1.HyperLink = null;
            this.header1.Left = 0.198F;
            this.header1.Name = "header1";
            this.header1.Style = "font-size: 16pt; font-weight: bold";
            this.header1.Text = "header1";
            this.header1.Top = 0F;
            this.header1.Width = 4.781F;
            // 
            // header2
            // 
            this.header2.Height = 0.2F;
            this.header2.HyperLink = null;
            this.header2.Left = 0.198F;
            this.header2.Name = "header2";
            this.header2.Style = "";
            this.header2.Text = "header2";
            this.header2.Top = 0.252F;
            this.header2.Width = 4.781F;
            // 
            // header3
            // 
            this.header3.Height = 0.2F;
            this.header3.HyperLink = null;
            this.header3.Left = 0.198F;
            this.header3.Name = "header3";
            this.header3.Style = "";
            this.header3.Text = "header3";
            this.header3.Top = 0.452F;
            this.header3.Width = 4.781F;
            // 
            // header4
            // 
            this.header4.Height = 0.2F;
            this.header4.HyperLink = null;
            this.header4.Left = 0.198F;
            this.header4.Name = "header4";
            this.header4.Style = "";
            this.header4.Text = "header4";
            this.header4.Top = 0.652F;
            this.header4.Width = 4.781F;
            // 
            // reportFooter1
            // 
            this.reportFooter1.Height = 0.25F;
            this.reportFooter1.Name = "reportFooter1";
            // 
            // rptPatientBalanceReport
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.Sections.Add(this.reportHeader);
            this.Sections.Add(this.gridHeader);
            this.Sections.Add(this.gridDetails);
            this.Sections.Add(this.pageFooter);
            this.Sections.Add(this.reportFooter1);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.header1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.header2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.header3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.header4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
    }
}
