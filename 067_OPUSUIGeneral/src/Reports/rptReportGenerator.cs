/*
 * Builds a tabular report at runtime from the first table of a DataSet, using each column's
 * ExtendedProperties ("Hidden", "VisiblePosition", "Name", "Width", "GroupBy") to choose which
 * columns appear, in what order, how wide, and which one groups rows. The constructor records the
 * table, collects the sorted positions of the visible columns, and turns on the group sections for
 * a grouping column. When the report starts, the ReportStart handler applies the page options and
 * then lays out one header label and one detail control per visible column, advancing a shared
 * horizontal offset. detail_Format shades alternate rows. LandscapeMode, AlternateColor and Grid
 * are read only during the run, so they must be set before it.
 */
using System;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using System.ComponentModel;
using System.Collections.Generic;
using OPUS.Global;

namespace OPUS.UI.General.Reports
{
	public class rptReportGenerator : ActiveReport
	{
        /// <summary>
        /// Left edge, in inches, of the next column to lay out. It is set to 0 in the constructor
        /// and grows by each column's width plus spacing in ReportStart.
        /// </summary>
        private float _XOFFSET;
        private System.Data.DataSet _ds;
        /// <summary>
        /// Name of the first table, or empty when the DataSet has no tables. An empty name skips
        /// grouping and column layout.
        /// </summary>
        private string _mainTable;
        /// <summary>
        /// Gap in inches between columns. It also serves as the right page margin.
        /// </summary>
        private const float _LABEL_SPACING = 0.1f;
        private bool _alternate;
        /// <summary>
        /// Tracks which background the next detail row gets. It only changes while AlternateColor
        /// is on.
        /// </summary>
        private bool _alternateValue;
        private bool _landscape;
        private bool _grid;
        private bool _showLicense;
        private bool _showPrintdate;
        /// <summary>
        /// Sorted VisiblePosition values of the visible columns, which fix the column order. Each
        /// entry places the first column carrying that position.
        /// </summary>
        private List<int> _visibleIndex;

        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        private System.ComponentModel.Container components = null;
        private DataDynamics.ActiveReports.Line line1;
        private DataDynamics.ActiveReports.GroupHeader groupHeader1;
        private DataDynamics.ActiveReports.GroupFooter groupFooter1;
        private DataDynamics.ActiveReports.Label arlblGroupHeader;
        private DataDynamics.ActiveReports.Line line2;
        private DataDynamics.ActiveReports.Line line3;
        private DataDynamics.ActiveReports.Line line4;
        private DataDynamics.ActiveReports.Line line5;
        private DataDynamics.ActiveReports.Label arlblPrintInfo1;
        private DataDynamics.ActiveReports.Label arlblPrintInfo2;
        private DataDynamics.ActiveReports.Label arlblPrintInfo3;
        private DataDynamics.ActiveReports.Label arlblPrintInfo4;
        private DataDynamics.ActiveReports.Picture arpictureLogo;
        private DataDynamics.ActiveReports.Label arlblPrintInfo5;
        private DataDynamics.ActiveReports.Label arlblHeader1;
        private DataDynamics.ActiveReports.Label arlblHeader2;
        private DataDynamics.ActiveReports.Label arlblPrintdate;

        public bool LandscapeMode
        {
            get { return _landscape; }
            set { _landscape = value; }
        }
        public bool AlternateColor
        {
            get { return _alternate; }
            set { _alternate = value; }
        }
        public bool Grid
        {
            get { return _grid; }
            set { _grid = value; }
        }

        /// <summary>
        /// Defaults to empty header texts and no license block or print date.
        /// </summary>
        public rptReportGenerator(System.Data.DataSet ds)
            : this(ds, "", "", false, false)
		{
        }

        public rptReportGenerator(System.Data.DataSet ds, string strHeader1, string strHeader2, bool showLicence, bool showPrintdate)
        {
            // Must run first, because it creates the header labels that are written below.
            InitializeComponent();

            _ds = ds;
            _XOFFSET = 0;
            _showLicense = showLicence;
            _showPrintdate = showPrintdate;

            if (_ds.Tables.Count > 0)
            {
                _mainTable = _ds.Tables[0].TableName;
            }
            else
            {
                _mainTable = "";
            }

            this.arlblHeader1.Text = strHeader1;
            this.arlblHeader2.Text = strHeader2;
            _visibleIndex = new List<int>();

            this.DataSource = _ds;
            this.DataMember = _mainTable;
            _alternate = false;
            _landscape = false;
            _alternateValue = false;

            // Without a table there are no columns to index or group, so both steps are skipped.
            if (_mainTable.Trim() != "")
            {
                this.setVisibleindex();
                this.groupColumns();
            }
        }

        /// <summary>
        /// Includes a column only when "Hidden" is present and false and "VisiblePosition" is
        /// present. The casts expect boxed bool and int values; any other type throws
        /// InvalidCastException. For example, positions 3, 1 and 2 sort to [1, 2, 3].
        /// </summary>
        private void setVisibleindex()
        {
            for (int i = 0; i < _ds.Tables[_mainTable].Columns.Count; i++)
            {
                if (_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Hidden"] != null &&
                    !(bool)_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Hidden"] &&
                    _ds.Tables[_mainTable].Columns[i].ExtendedProperties["VisiblePosition"] != null)
                {
                    _visibleIndex.Add((int)_ds.Tables[_mainTable].Columns[i].ExtendedProperties["VisiblePosition"]);
                }
            }

            _visibleIndex.Sort();
        }

        /// <summary>
        /// Only the first column whose "GroupBy" is true is used. Binding groupHeader1 to it starts
        /// a new group whenever that column's value changes, and the bold label shows the value.
        /// </summary>
        private void groupColumns()
        {
            System.Data.DataColumn column = null;

            for (int i = 0; i < _ds.Tables[_mainTable].Columns.Count; i++)
            {
                column = _ds.Tables[_mainTable].Columns[i];

                if (column.ExtendedProperties["GroupBy"] != null && (bool)column.ExtendedProperties["GroupBy"])
                {
                    this.groupHeader1.Visible = true;
                    this.arlblGroupHeader.DataField = column.ColumnName;
                    this.groupHeader1.DataField = column.ColumnName;
                    this.groupFooter1.Visible = true;
                    break;
                }
            }
        }

        private void rptReportGenerator_ReportStart(object sender, System.EventArgs eArgs)
        {
            // Margins are in inches. The right margin reuses the column spacing.
            this.PageSettings.Margins.Left = 0.4f;
            this.PageSettings.Margins.Right = _LABEL_SPACING;
            this.PageSettings.Margins.Top = 0.2f;

            if (_showLicense)
            {
                // Fills the five header lines and the logo from the print info of the active
                // business's actor.
                OpusGlobal.GetPrintInfo GetLogoInfo = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);
                this.arlblPrintInfo1.Text = GetLogoInfo.Line1;
                this.arlblPrintInfo2.Text = GetLogoInfo.Line2;
                this.arlblPrintInfo3.Text = GetLogoInfo.Line3;
                this.arlblPrintInfo4.Text = GetLogoInfo.Line4;
                this.arlblPrintInfo5.Text = GetLogoInfo.Line5;

                // A null logo leaves the picture control empty.
                if (GetLogoInfo.LogoType != null)
                {
                    this.arpictureLogo.Image = GetLogoInfo.LogoType;
                }
            }

            if (_showPrintdate)
            {
                this.arlblPrintdate.Text = OPUS.UI.General.Properties.Resources.ResText_PrintDate + ": " + DateTime.Today.ToShortDateString();
                this.arlblPrintdate.Visible = true;
            }

            // Widens the printable area to 11 inches and stretches the header rule line1 to match.
            // The dynamic columns are not constrained to this width.
            if (_landscape)
            {
                this.PageSettings.Orientation = PageOrientation.Landscape;
                this.PrintWidth = 11f;
                this.line1.X2 = 11f;
            }

            // line3 and line5 give each row a top and bottom border, and line4 gives a left edge.
            // Their right ends are set after the columns are placed.
            if (_grid)
            {
                this.line5.Visible = true;
                this.line4.Visible = true;
                this.line3.Visible = true;
            }

            // Returns after the page options are applied, so a report without a table still gets
            // its header settings.
            if (_mainTable.Trim() == "")
            {
                return;
            }

            // The outer loop walks positions in ascending order, and the inner loop finds the
            // column for each one.
            for (int index = 0; index < _visibleIndex.Count; index++)
            {
                for (int i = 0; i < _ds.Tables[_mainTable].Columns.Count; i++)
                {
                    if (_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Hidden"] != null &&
                       _ds.Tables[_mainTable].Columns[i].ExtendedProperties["VisiblePosition"] != null &&
                       (int)_ds.Tables[_mainTable].Columns[i].ExtendedProperties["VisiblePosition"] == _visibleIndex[index] &&
                       !(bool)_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Hidden"])
                    {
                        DataDynamics.ActiveReports.Label label = new DataDynamics.ActiveReports.Label();
                        DataDynamics.ActiveReports.TextBox text = null;
                        DataDynamics.ActiveReports.CheckBox check = null;
                        DataDynamics.ActiveReports.Line line = new DataDynamics.ActiveReports.Line();

                        // Column titles sit at 1.45 inches in the page header, just above the rule
                        // line1 at about 1.72.
                        label.Top = 1.45f;
                        label.Left = _XOFFSET;

                        if (_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Name"] != null)
                        {
                            label.Text = _ds.Tables[_mainTable].Columns[i].ExtendedProperties["Name"].ToString();
                        }
                        if (_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Width"] != null)
                        {
                            // "Width" is stored in hundredths of an inch, so "150" becomes 1.5
                            // inches. float.Parse uses the current culture. A missing width gives
                            // a zero-wide column that still takes up spacing.
                            label.Width = float.Parse(_ds.Tables[_mainTable].Columns[i].ExtendedProperties["Width"].ToString()) / 100f;
                        }
                        else
                        {
                            label.Width = 0f;
                        }

                        // Boolean columns print as a centred checkbox, and all other types print
                        // as a text box.
                        if (_ds.Tables[_mainTable].Columns[i].DataType == typeof(Boolean))
                        {
                            check = new DataDynamics.ActiveReports.CheckBox();
                            check.Top = 0;
                            check.Left = label.Left;
                            check.Width = label.Width;
                            check.CheckAlignment = System.Drawing.ContentAlignment.MiddleCenter;
                            check.DataField = _ds.Tables[_mainTable].Columns[i].ColumnName;
                            detail.Controls.Add(check);
                        }
                        else
                        {
                            text = new DataDynamics.ActiveReports.TextBox();
                            text.Top = 0;
                            text.Left = label.Left;
                            text.Width = label.Width;
                            text.DataField = _ds.Tables[_mainTable].Columns[i].ColumnName;
                            detail.Controls.Add(text);
                        }

                        if (_grid)
                        {
                            line.AnchorBottom = true;
                            line.Border.BottomColor = System.Drawing.Color.Black;
                            line.Height = 0.22f;
                            line.Left = 0;
                            line.LineWeight = 1f;
                            line.Top = 0;
                            line.Width = 0;
                            // Draws a vertical separator at the column's right end plus spacing.
                            // At offset 0 with width 1.5, it falls at x = 1.6.
                            line.X1 = _XOFFSET + label.Width + _LABEL_SPACING;
                            line.X2 = _XOFFSET + label.Width + _LABEL_SPACING;
                            line.Y1 = 0.22f;
                            line.Y2 = 0f;
                            detail.Controls.Add(line);
                        }

                        pageHeader.Controls.Add(label);
                        // With widths 1.5 and 2.0, the first column sits at 0, the second at 1.6,
                        // and the final offset is 3.7.
                        _XOFFSET += label.Width + _LABEL_SPACING;
                        break;
                    }
                }
            }

            // Stretches the row's top and bottom grid lines across all placed columns.
            this.line3.X2 = _XOFFSET;
            this.line5.X2 = _XOFFSET;
        }

        private void detail_Format(object sender, System.EventArgs eArgs)
        {
            // Runs once per formatted detail row. Because _alternateValue starts false, the first
            // row is transparent, the second is WhiteSmoke, and so on.
            if (_alternate)
            {
                if (_alternateValue)
                {
                    this.detail.BackColor = System.Drawing.Color.WhiteSmoke;
                }
                else
                {
                    this.detail.BackColor = System.Drawing.Color.Transparent;
                }

                _alternateValue = !_alternateValue;
            }
        }

        /// <summary>
        /// Releases the designer component container, when one exists, before the base report is
        /// disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            
            base.Dispose(disposing);
        }

		#region ActiveReport Designer generated code
        /// <summary>
        /// Creates the sections in print order: page header, group header, detail, group footer and
        /// page footer. The paper is 8.27 by 11.69 inches in portrait. The group sections, grid
        /// lines and print date start hidden until the constructor or ReportStart enables them.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptReportGenerator));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.groupHeader1 = new DataDynamics.ActiveReports.GroupHeader();
            this.arlblGroupHeader = new DataDynamics.ActiveReports.Label();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
            this.arlblPrintInfo1 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo3 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo4 = new DataDynamics.ActiveReports.Label();
            this.arpictureLogo = new DataDynamics.ActiveReports.Picture();
            this.arlblPrintInfo5 = new DataDynamics.ActiveReports.Label();
            this.arlblHeader1 = new DataDynamics.ActiveReports.Label();
            this.arlblHeader2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintdate = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.arlblGroupHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintdate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
                        this.line1,
                        this.arlblPrintInfo1,
                        this.arlblPrintInfo2,
                        this.arlblPrintInfo3,
                        this.arlblPrintInfo4,
                        this.arpictureLogo,
                        this.arlblPrintInfo5,
                        this.arlblHeader1,
                        this.arlblHeader2,
                        this.arlblPrintdate});
            this.pageHeader.Height = 1.885417F;
            this.pageHeader.Name = "pageHeader";
            // 
            // line1
            // 
            this.line1.Height = 0.001394033F;
            this.line1.Left = 0F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 1.71875F;
            this.line1.Width = 7.541667F;
            this.line1.X1 = 0F;
            this.line1.X2 = 7.541667F;
            this.line1.Y1 = 1.71875F;
            this.line1.Y2 = 1.720144F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
                        this.line3,
                        this.line4,
                        this.line5});
            this.detail.Height = 0.2291667F;
            this.detail.Name = "detail";
            this.detail.Format += new System.EventHandler(this.detail_Format);
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 0F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 0F;
            this.line3.Visible = false;
            this.line3.Width = 1F;
            this.line3.X1 = 0F;
            this.line3.X2 = 1F;
            this.line3.Y1 = 0F;
            this.line3.Y2 = 0F;
            // 
            // line4
            // 
            this.line4.AnchorBottom = true;
            this.line4.Height = 0.22F;
            this.line4.Left = 0F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 0F;
            this.line4.Visible = false;
            this.line4.Width = 0F;
            this.line4.X1 = 0F;
            this.line4.X2 = 0F;
            this.line4.Y1 = 0.22F;
            this.line4.Y2 = 0F;
            // 
            // line5
            // 
            this.line5.AnchorBottom = true;
            this.line5.Height = 0F;
            this.line5.Left = 0F;
            this.line5.LineWeight = 1F;
            this.line5.Name = "line5";
            this.line5.Top = 0.2291667F;
            this.line5.Visible = false;
            this.line5.Width = 1F;
            this.line5.X1 = 0F;
            this.line5.X2 = 1F;
            this.line5.Y1 = 0.2291667F;
            this.line5.Y2 = 0.2291667F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // groupHeader1
            // 
            this.groupHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
                        this.arlblGroupHeader,
                        this.line2});
            this.groupHeader1.Height = 0.2291667F;
            this.groupHeader1.Name = "groupHeader1";
            this.groupHeader1.Visible = false;
            // 
            // arlblGroupHeader
            // 
            this.arlblGroupHeader.Height = 0.1979167F;
            this.arlblGroupHeader.HyperLink = null;
            this.arlblGroupHeader.Left = 0F;
            this.arlblGroupHeader.Name = "arlblGroupHeader";
            this.arlblGroupHeader.Style = "font-weight: bold";
            this.arlblGroupHeader.Text = "";
            this.arlblGroupHeader.Top = 0F;
            this.arlblGroupHeader.Width = 7.479167F;
            // 
            // line2
            // 
            this.line2.Height = 0.0008202046F;
            this.line2.Left = 0.03125F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0.1875F;
            this.line2.Visible = false;
            this.line2.Width = 2.330955F;
            this.line2.X1 = 0.03125F;
            this.line2.X2 = 2.362205F;
            this.line2.Y1 = 0.1875F;
            this.line2.Y2 = 0.1883202F;
            // 
            // groupFooter1
            // 
            this.groupFooter1.Height = 0.07291666F;
            this.groupFooter1.Name = "groupFooter1";
            this.groupFooter1.Visible = false;
            // 
            // arlblPrintInfo1
            // 
            this.arlblPrintInfo1.Height = 0.2F;
            this.arlblPrintInfo1.HyperLink = null;
            this.arlblPrintInfo1.Left = 0.929F;
            this.arlblPrintInfo1.Name = "arlblPrintInfo1";
            this.arlblPrintInfo1.Style = "ddo-char-set: 0";
            this.arlblPrintInfo1.Text = "";
            this.arlblPrintInfo1.Top = 0.17F;
            this.arlblPrintInfo1.Width = 2.534449F;
            // 
            // arlblPrintInfo2
            // 
            this.arlblPrintInfo2.Height = 0.1889764F;
            this.arlblPrintInfo2.HyperLink = null;
            this.arlblPrintInfo2.Left = 0.9289994F;
            this.arlblPrintInfo2.Name = "arlblPrintInfo2";
            this.arlblPrintInfo2.Style = "ddo-char-set: 0";
            this.arlblPrintInfo2.Text = "";
            this.arlblPrintInfo2.Top = 0.3730019F;
            this.arlblPrintInfo2.Width = 2.528297F;
            // 
            // arlblPrintInfo3
            // 
            this.arlblPrintInfo3.Height = 0.1889764F;
            this.arlblPrintInfo3.HyperLink = null;
            this.arlblPrintInfo3.Left = 0.9351493F;
            this.arlblPrintInfo3.Name = "arlblPrintInfo3";
            this.arlblPrintInfo3.Style = "ddo-char-set: 0";
            this.arlblPrintInfo3.Text = "";
            this.arlblPrintInfo3.Top = 0.5637006F;
            this.arlblPrintInfo3.Width = 2.528299F;
            // 
            // arlblPrintInfo4
            // 
            this.arlblPrintInfo4.Height = 0.1889764F;
            this.arlblPrintInfo4.HyperLink = null;
            this.arlblPrintInfo4.Left = 0.929F;
            this.arlblPrintInfo4.Name = "arlblPrintInfo4";
            this.arlblPrintInfo4.Style = "ddo-char-set: 0";
            this.arlblPrintInfo4.Text = "";
            this.arlblPrintInfo4.Top = 0.7359446F;
            this.arlblPrintInfo4.Width = 2.534449F;
            // 
            // arpictureLogo
            // 
            this.arpictureLogo.Height = 0.9055118F;
            this.arpictureLogo.ImageData = null;
            this.arpictureLogo.Left = 0.0001119971F;
            this.arpictureLogo.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.arpictureLogo.LineWeight = 0F;
            this.arpictureLogo.Name = "arpictureLogo";
            this.arpictureLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.arpictureLogo.Top = 0.17F;
            this.arpictureLogo.Width = 0.9055118F;
            // 
            // arlblPrintInfo5
            // 
            this.arlblPrintInfo5.Height = 0.2F;
            this.arlblPrintInfo5.HyperLink = null;
            this.arlblPrintInfo5.Left = 0.929F;
            this.arlblPrintInfo5.Name = "arlblPrintInfo5";
            this.arlblPrintInfo5.Style = "ddo-char-set: 0";
            this.arlblPrintInfo5.Text = "";
            this.arlblPrintInfo5.Top = 0.9327953F;
            this.arlblPrintInfo5.Width = 2.534449F;
            // 
            // arlblHeader1
            // 
            this.arlblHeader1.Height = 0.203F;
            this.arlblHeader1.HyperLink = null;
            this.arlblHeader1.Left = 5.219F;
            this.arlblHeader1.Name = "arlblHeader1";
            this.arlblHeader1.Style = "font-weight: bold; font-size: 11.25pt; ddo-char-set: 0";
            this.arlblHeader1.Text = "";
            this.arlblHeader1.Top = 0.17F;
            this.arlblHeader1.Width = 2.094F;
            // 
            // arlblHeader2
            // 
            this.arlblHeader2.Height = 0.2F;
            this.arlblHeader2.HyperLink = null;
            this.arlblHeader2.Left = 5.219F;
            this.arlblHeader2.Name = "arlblHeader2";
            this.arlblHeader2.Style = "";
            this.arlblHeader2.Text = "";
            this.arlblHeader2.Top = 0.419F;
            this.arlblHeader2.Width = 2.094F;
            // 
            // arlblPrintdate
            // 
            this.arlblPrintdate.Height = 0.2F;
            this.arlblPrintdate.HyperLink = null;
            this.arlblPrintdate.Left = 5.219F;
            this.arlblPrintdate.Name = "arlblPrintdate";
            this.arlblPrintdate.Style = "";
            this.arlblPrintdate.Text = "";
            this.arlblPrintdate.Top = 0.725F;
            this.arlblPrintdate.Visible = false;
            this.arlblPrintdate.Width = 2.094F;
            // 
            // rptReportGenerator
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 7.604167F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" +
                        "; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
                        "lic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rptReportGenerator_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.arlblGroupHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintdate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

		#endregion

    }
}
