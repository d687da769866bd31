/*
 * Prints waiting-list data as a landscape report in one of three layouts, chosen once when the
 * report is built: one row per record (Statistics), a grid of twelve months per provider
 * (Summary), or two chart images (Chart). The constructor binds the DataSet and picks its
 * "Statistics" or "Summary" table as the row source. It then runs a fixed series of setup steps
 * that write captions, borders, visibility, positions, the business header, bindings and footer
 * totals into the designer-built sections. Every section exists in all three layouts, and the mode
 * only decides which ones show and which labels are bound. The footer totals are not computed from
 * the rows. They are copied from the last row of a second table, "StatisticsB" or "SummaryB".
 */
using System.Data;
using System.Drawing;
using System.Linq;
using System.Collections.Generic;
using DataDynamics.ActiveReports;
namespace OPUS.UI.Scheduler.Reports {
	/// <summary>
	/// Every instance has a fixed layout: all settings are applied in the constructor, and nothing
	/// changes the mode afterwards.
	/// </summary>
	public class rptWaitingListStatistics : ActiveReport {
		/// <summary>
		/// Held so SetReportFooter can read the secondary totals tables, which are not the bound
		/// DataMember.
		/// </summary>
		private DataSet _dataSet;
		/// <summary>
		/// Read by HideControls, SetDataFields and SetReportFooter, so it must be assigned before
		/// they run.
		/// </summary>
		private DisplayMode _displayMode;
		/// <summary>
		/// In Chart mode a null value hides both chart sections, so nothing of the chart layout
		/// prints.
		/// </summary>
		private Bitmap _largeChart;
		/// <summary>
		/// Unlike the large chart, this value is never null-checked and is assigned to
		/// picSmallChart as it is.
		/// </summary>
		private Bitmap _smallChart;

#region Initialize

		/// <summary>
		/// The fields are assigned before the helper calls because HideControls, SetDataFields and
		/// SetReportFooter read them.
		/// </summary>
		public rptWaitingListStatistics(DisplayMode displayMode, DataSet dataSet, string name, string filter, string dateRange, string birthDateFilter, bool includeAbsentee, bool includeCancelled, string average, string dermatologyHeader, string grandTotalHeader, Bitmap largeChart, Bitmap smallChart) {
			InitializeComponent();

			base.DataSource = dataSet;
			_dataSet = dataSet;
			_displayMode = displayMode;
			_largeChart = largeChart;
			_smallChart = smallChart;

			// Chart mode takes the else branch, so it binds to the "Summary" table as well.
			if (_displayMode == DisplayMode.Statistics) {
				base.DataMember = "Statistics";
			}
			else {
				base.DataMember = "Summary";
			}

			// OnPage repeats the column-caption header on every page, so continued tables keep
			// their headings.
			groupHeaderStatistics.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnPage;
			groupHeaderSum.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnPage;
			// The totals, chart footer and age footer are pinned to the bottom of the page instead
			// of sitting right under the last row.
			groupFooterSum.PrintAtBottom = true;
			groupFooterChart.PrintAtBottom = true;
			reportFooter.PrintAtBottom = true;

			// Translate must run before SetHeader, or its resource captions would not be set;
			// SetHeader and SetDataFields then overwrite only their own labels.
			Translate();
			ApplyBorders();
			HideControls();
			MoveLabels();
			GetBusinessHeader();
			SetHeader(name, filter, dateRange, birthDateFilter, includeAbsentee, includeCancelled, average, dermatologyHeader, grandTotalHeader);
			SetDataFields();
			SetReportFooter();
		}

		/// <summary>
		/// Only labels get the dark grey solid border. CheckBoxes and Pictures are skipped, and so
		/// are the report header, page header/footer and the Statistics and Chart group footers,
		/// because those sections are not added to the list.
		/// </summary>
		private void ApplyBorders() {
			List<Section> lstSections = base.Sections.OfType<GroupHeader>().ToList<Section>();
			lstSections.AddRange(base.Sections.OfType<Detail>().ToList());
			lstSections.Add(groupFooterSum);
			lstSections.AddRange(base.Sections.OfType<ReportFooter>().ToList());

			// SelectMany flattens the labels of every collected section, so one loop styles all of
			// them.
			foreach (var control in lstSections.SelectMany(s => s.Controls.OfType<Label>())) {
				control.Border.Style = BorderLineStyle.Solid;
				control.Border.Color = System.Drawing.Color.DarkGray;
			}
		}

		/// <summary>
		/// Each block shows only its own mode's sections and detail labels. The two detail label
		/// sets share one detail section, so the set for the other mode must be hidden.
		/// </summary>
		private void HideControls() {
			// Summary
			groupHeaderSum.Visible = _displayMode == DisplayMode.Summary;
			groupFooterSum.Visible = _displayMode == DisplayMode.Summary;
			lblEmployeeSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblJanSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblFebSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblMarchSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblAprilSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblMaySumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblJuneSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblJulySumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblAugSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblSepSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblOctSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblNovSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblDecSumDetails.Visible = _displayMode == DisplayMode.Summary;
			lblTotalSumDetails.Visible = _displayMode == DisplayMode.Summary;

			// Statistics
			groupHeaderStatistics.Visible = _displayMode == DisplayMode.Statistics;
			groupFooterStatistics.Visible = _displayMode == DisplayMode.Statistics;
			// The age-span report footer belongs to the Statistics layout only.
			reportFooter.Visible = _displayMode == DisplayMode.Statistics;
			lblTypeDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblBirthDateDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblAppointmentDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblCancelledDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblDateDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblDurationDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblEmployeeDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblPatientNameDetail.Visible = _displayMode == DisplayMode.Statistics;
			lblUserDetail.Visible = _displayMode == DisplayMode.Statistics;

			// Chart
			groupHeaderChart.Visible = _displayMode == DisplayMode.Chart && _largeChart != null;
			groupFooterChart.Visible = _displayMode == DisplayMode.Chart && _largeChart != null;
		}

		/// <summary>
		/// The designer places the Summary labels at Top 0.684 and the Statistics labels at Top 0
		/// in a 0.913-high detail section. Moving every label to Y 0 and shrinking the section to
		/// 0.19 puts both sets on one row, one line per record. Only one set is visible at a time,
		/// so they don't collide.
		/// </summary>
		private void MoveLabels() {
			foreach (var control in detail.Controls.OfType<Label>().ToList()) {
				control.Location = new PointF(control.Location.X, 0);
			}
			detail.Height = lblTypeDetail.Height;
		}

		private void GetBusinessHeader() {
			var printInfo = new OPUS.Global.OpusGlobal.GetPrintInfo(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, OPUS.Main.PrintInfoProperty.None);

			picLogo.Image = printInfo.LogoType;
			lblBusinessName.Text = printInfo.Line1;
			lblAddress.Text = printInfo.Line2;
			lblPostalAddress.Text = printInfo.Line3;
			lblTelephone.Text = printInfo.Line4;
			lblOrganizationNumber.Text = printInfo.Line6;
		}

		/// <summary>
		/// Copies the caller's texts as they are, whatever the mode. lblAverage and
		/// lblDermatologyHeader only print in Statistics mode, and lblGrandTotalHeader only in
		/// Summary mode.
		/// </summary>
		private void SetHeader(string name, string filter, string dateRange, string birthDateFilter, bool includeAbsentee, bool includeCancelled, string average, string dermatologyHeader, string grandTotalHeader) {
			lblName.Text = name;
			lblFilter.Text = filter;
			lblDateRange.Text = dateRange;
			lblAverage.Text = average;
			lblDermatologyHeader.Text = dermatologyHeader;
			lblGrandTotalHeader.Text = grandTotalHeader;
			lblBirthDateFilter.Text = birthDateFilter;
			// The check boxes only display whether absentee and cancelled entries were included.
			chkAbsentee.Checked = includeAbsentee;
			chkCancelled.Checked = includeCancelled;
		}

		/// <summary>
		/// Each DataField must match a column name in the bound DataMember table, or that label has
		/// no value to show. Chart mode binds nothing and just places the two bitmaps.
		/// </summary>
		private void SetDataFields() {
			if (_displayMode == DisplayMode.Statistics) {
				lblTypeDetail.DataField = "Type";
				lblBirthDateDetail.DataField = "DisplayedPersonalNo";
				lblPatientNameDetail.DataField = "Name";
				lblEmployeeDetail.DataField = "Provider";
				lblUserDetail.DataField = "User";
				lblDateDetail.DataField = "Date";
				lblDurationDetail.DataField = "Duration";
				lblCancelledDetail.DataField = "DateCanceled";
				lblAppointmentDetail.DataField = "Time";
			}
			else if (_displayMode == DisplayMode.Chart) {
				picLargeChart.Image = _largeChart;
				picSmallChart.Image = _smallChart;
			}
			else {
				// Month1..Month12 map Jan..Dec in order, and "Tot" is the row total. The footer's
				// grand total reads "Total" from SummaryB instead.
				lblEmployeeSumDetails.DataField = "ProviderName";
				lblJanSumDetails.DataField = "Month1";
				lblFebSumDetails.DataField = "Month2";
				lblMarchSumDetails.DataField = "Month3";
				lblAprilSumDetails.DataField = "Month4";
				lblMaySumDetails.DataField = "Month5";
				lblJuneSumDetails.DataField = "Month6";
				lblJulySumDetails.DataField = "Month7";
				lblAugSumDetails.DataField = "Month8";
				lblSepSumDetails.DataField = "Month9";
				lblOctSumDetails.DataField = "Month10";
				lblNovSumDetails.DataField = "Month11";
				lblDecSumDetails.DataField = "Month12";
				lblTotalSumDetails.DataField = "Tot";
			}
		}

		/// <summary>
		/// The footer figures come from the last row of a separate table. If that table is absent,
		/// the labels keep their designer placeholder "xx". Chart mode goes down the Summary branch
		/// and fills labels that are hidden.
		/// </summary>
		private void SetReportFooter() {
			if (_displayMode == DisplayMode.Statistics) {
				var statistics = _dataSet.Tables["StatisticsB"];
				if (statistics != null) {
					// The last row is used, so the table's final row must hold the totals.
					var row = statistics.Rows[statistics.Rows.Count - 1];
					if (row != null) {
						// Field<string> needs these columns to hold strings. A DBNull gives null,
						// and a missing column or a non-string type throws.
						lblAgeSpan1Details.Text = row.Field<string>("0_19");
						lblAgeSpan2Details.Text = row.Field<string>("20_30");
						lblAgeSpan3Details.Text = row.Field<string>("31_40");
						lblAgeSpan4Details.Text = row.Field<string>("41_50");
						lblAgeSpan5Details.Text = row.Field<string>("51_60");
						lblAgeSpan6Details.Text = row.Field<string>("61_70");
						lblAgeSpan7Details.Text = row.Field<string>("71");
					}
				}
			}
			else {
				var summary = _dataSet.Tables["SummaryB"];
				if (summary != null) {
					var row = summary.Rows[summary.Rows.Count - 1];
					if (row != null) {
						// Like the detail bindings, Month1..Month12 map Jan..Dec.
						lblJanTotalSum.Text = row.Field<string>("Month1");
						lblFebTotalSum.Text = row.Field<string>("Month2");
						lblMarchTotalSum.Text = row.Field<string>("Month3");
						lblAprilTotalSum.Text = row.Field<string>("Month4");
						lblMayTotalSum.Text = row.Field<string>("Month5");
						lblJuneTotalSum.Text = row.Field<string>("Month6");
						lblJulyTotalSum.Text = row.Field<string>("Month7");
						lblAugTotalSum.Text = row.Field<string>("Month8");
						lblSepTotalSum.Text = row.Field<string>("Month9");
						lblOctTotalSum.Text = row.Field<string>("Month10");
						lblNovTotalSum.Text = row.Field<string>("Month11");
						lblDecTotalSum.Text = row.Field<string>("Month12");
						lblGrandTotalSum.Text = row.Field<string>("Total");
					}
				}
			}
		}

		/// <summary>
		/// Overwrites designer captions with resource strings for the current UI culture. The
		/// age-span captions, the dermatology and grand-total headers and the business labels are
		/// not set here.
		/// </summary>
		private void Translate() {
			chkAbsentee.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_chkAbsentee_Text;
			chkCancelled.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_chkCancelled_Text;

			lblType.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_Type;
			lblBirthDate.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_PersonalNo;
			lblPatientName.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_Name;
			lblEmployee.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Provider;
			lblUser.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_User;
			lblDate.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_Date;
			lblDuration.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_Duration;
			lblCancelled.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_DateCancelled;
			lblAppointment.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection2_Time;

			// The provider caption is shared with lblEmployee, and each month name below is used
			// twice: for the column headers and for the grand-total header row.
			lblEmployeeSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Provider;
			lblJanSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Jan;
			lblFebSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Feb;
			lblMarchSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Mars;
			lblAprilSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Apr;
			lblMaySum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_May;
			lblJuneSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_June;
			lblJulySum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_July;
			lblAugSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Aug;
			lblSepSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Sep;
			lblOctSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Oct;
			lblNovSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Nov;
			lblDecSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Dec;
			lblTotalSum.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;

			lblJanTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Jan;
			lblFebTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Feb;
			lblMarchTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Mars;
			lblAprilTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Apr;
			lblMayTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_May;
			lblJuneTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_June;
			lblJulyTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_July;
			lblAugTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Aug;
			lblSepTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Sep;
			lblOctTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Oct;
			lblNovTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Nov;
			lblDecTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Dec;
			lblGrandTotalSumHeader.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;
		}
#endregion

		/// <summary>
		/// Summary is the first member and so the default value. Only Statistics changes the bound
		/// table name.
		/// </summary>
		public enum DisplayMode {
			Summary,
			Statistics,
			Chart
		}

		/// <summary>
		/// Only forwards to the base class, so the bitmaps passed in are not disposed here.
		/// </summary>
		protected override void Dispose(bool disposing) {
			base.Dispose(disposing);
		}

#region ActiveReports Designer generated code
		/// <summary>
		/// Designer-created sections. The order they are added to Sections at the end of
		/// InitializeComponent fixes the print order: report header, page header, three group
		/// headers, detail, three group footers, page footer, report footer.
		/// </summary>
		private ReportHeader reportHeader = null;
		private PageHeader pageHeader = null;
		private Detail detail = null;
		private PageFooter pageFooter = null;
		private ReportFooter reportFooter = null;
		private GroupHeader groupHeaderSum = null;
		private GroupHeader groupHeaderStatistics = null;
		private GroupHeader groupHeaderChart = null;
		private GroupFooter groupFooterSum = null;
		private GroupFooter groupFooterStatistics = null;
		private GroupFooter groupFooterChart = null;
		/// <summary>
		/// Gets the logo image from GetBusinessHeader.
		/// </summary>
		private Picture picLogo;
		private Label lblBusinessName;
		private Label lblOrganizationNumber;
		private Label lblAddress;
		private Label lblPostalAddress;
		private Label lblTelephone;
		private Label lblName;
		private Label lblDateRange;
		private Label lblFilter;
		private Label lblType;
		private Label lblBirthDate;
		private Label lblPatientName;
		private Label lblEmployee;
		private Label lblUser;
		private Label lblDate;
		private Label lblCancelled;
		private Label lblAppointment;
		private Label lblTypeDetail;
		private Label lblBirthDateDetail;
		private Label lblPatientNameDetail;
		private Label lblEmployeeDetail;
		private Label lblUserDetail;
		private Label lblDateDetail;
		private Label lblCancelledDetail;
		private Label lblAppointmentDetail;
		private Label lblDurationDetail;
		private Label lblDuration;
		private Label lblAverage;
		private Label lblAgeSpan1;
		private Label lblAgeSpan2;
		private Label lblAgeSpan3;
		private Label lblAgeSpan4;
		private Label lblAgeSpan5;
		private Label lblAgeSpan6;
		private Label lblAgeSpan7;
		private Label lblDermatologyHeader;
		private Label lblAgeSpan1Details;
		private Label lblAgeSpan2Details;
		private Label lblAgeSpan3Details;
		private Label lblAgeSpan4Details;
		private Label lblAgeSpan5Details;
		private Label lblAgeSpan6Details;
		private Label lblAgeSpan7Details;
		private Label lblEmployeeSumDetails;
		private Label lblEmployeeSum;
		private Label lblFebSum;
		private Label lblMarchSum;
		private Label lblAprilSum;
		private Label lblMaySum;
		private Label lblJuneSum;
		private Label lblJulySum;
		private Label lblAugSum;
		private Label lblSepSum;
		private Label lblOctSum;
		private Label lblNovSum;
		private Label lblDecSum;
		private Label lblTotalSum;
		private Label lblJanSum;
		/// <summary>
		/// Hidden at design time. It holds a designer note for the detail section and never prints.
		/// </summary>
		private Label lblNotification;
		private Label lblJanSumDetails;
		private Label lblFebSumDetails;
		private Label lblMarchSumDetails;
		private Label lblAprilSumDetails;
		private Label lblMaySumDetails;
		private Label lblJuneSumDetails;
		private Label lblJulySumDetails;
		private Label lblAugSumDetails;
		private Label lblSepSumDetails;
		private Label lblOctSumDetails;
		private Label lblNovSumDetails;
		private Label lblDecSumDetails;
		private Label lblTotalSumDetails;
		private Label lblGrandTotalHeader;
		private Label lblJanTotalSum;
		private Label lblFebTotalSum;
		private Label lblMarchTotalSum;
		private Label lblAprilTotalSum;
		private Label lblMayTotalSum;
		private Label lblJuneTotalSum;
		private Label lblJulyTotalSum;
		private Label lblAugTotalSum;
		private Label lblSepTotalSum;
		private Label lblOctTotalSum;
		private Label lblNovTotalSum;
		private Label lblDecTotalSum;
		private Label lblGrandTotalSum;
		private Label lblJanTotalSumHeader;
		private Label lblFebTotalSumHeader;
		private Label lblMarchTotalSumHeader;
		private Label lblAprilTotalSumHeader;
		private Label lblMayTotalSumHeader;
		private Label lblJuneTotalSumHeader;
		private Label lblJulyTotalSumHeader;
		private Label lblAugTotalSumHeader;
		private Label lblSepTotalSumHeader;
		private Label lblOctTotalSumHeader;
		private Label lblNovTotalSumHeader;
		private Label lblDecTotalSumHeader;
		private Label lblGrandTotalSumHeader;
		/// <summary>
		/// Shows the caller's birth-date filter text in the report header under the filter line.
		/// </summary>
		private Label lblBirthDateFilter;
		private CheckBox chkAbsentee;
		private CheckBox chkCancelled;
		/// <summary>
		/// Stretched to the full print width. Set only in Chart mode, from the largeChart argument.
		/// </summary>
		private Picture picLargeChart;
		private Picture picSmallChart;

		/// <summary>
		/// Designer layout, all in inches: landscape letter paper, the controls' positions and
		/// sizes, and the section order. Captions set here are placeholders that the constructor's
		/// helpers replace.
		/// </summary>
		private void InitializeComponent() {
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptWaitingListStatistics));
			this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
			this.picLogo = new DataDynamics.ActiveReports.Picture();
			this.lblBusinessName = new DataDynamics.ActiveReports.Label();
			this.lblOrganizationNumber = new DataDynamics.ActiveReports.Label();
			this.lblAddress = new DataDynamics.ActiveReports.Label();
			this.lblPostalAddress = new DataDynamics.ActiveReports.Label();
			this.lblTelephone = new DataDynamics.ActiveReports.Label();
			this.lblName = new DataDynamics.ActiveReports.Label();
			this.lblDateRange = new DataDynamics.ActiveReports.Label();
			this.lblFilter = new DataDynamics.ActiveReports.Label();
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.lblTypeDetail = new DataDynamics.ActiveReports.Label();
			this.lblBirthDateDetail = new DataDynamics.ActiveReports.Label();
			this.lblPatientNameDetail = new DataDynamics.ActiveReports.Label();
			this.lblEmployeeDetail = new DataDynamics.ActiveReports.Label();
			this.lblUserDetail = new DataDynamics.ActiveReports.Label();
			this.lblDateDetail = new DataDynamics.ActiveReports.Label();
			this.lblCancelledDetail = new DataDynamics.ActiveReports.Label();
			this.lblAppointmentDetail = new DataDynamics.ActiveReports.Label();
			this.lblDurationDetail = new DataDynamics.ActiveReports.Label();
			this.lblEmployeeSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblNotification = new DataDynamics.ActiveReports.Label();
			this.lblJanSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblFebSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblMarchSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblAprilSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblMaySumDetails = new DataDynamics.ActiveReports.Label();
			this.lblJuneSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblJulySumDetails = new DataDynamics.ActiveReports.Label();
			this.lblAugSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblSepSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblOctSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblNovSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblDecSumDetails = new DataDynamics.ActiveReports.Label();
			this.lblTotalSumDetails = new DataDynamics.ActiveReports.Label();
			this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
			this.groupHeaderSum = new DataDynamics.ActiveReports.GroupHeader();
			this.lblEmployeeSum = new DataDynamics.ActiveReports.Label();
			this.lblFebSum = new DataDynamics.ActiveReports.Label();
			this.lblMarchSum = new DataDynamics.ActiveReports.Label();
			this.lblAprilSum = new DataDynamics.ActiveReports.Label();
			this.lblMaySum = new DataDynamics.ActiveReports.Label();
			this.lblJuneSum = new DataDynamics.ActiveReports.Label();
			this.lblJulySum = new DataDynamics.ActiveReports.Label();
			this.lblAugSum = new DataDynamics.ActiveReports.Label();
			this.lblSepSum = new DataDynamics.ActiveReports.Label();
			this.lblOctSum = new DataDynamics.ActiveReports.Label();
			this.lblNovSum = new DataDynamics.ActiveReports.Label();
			this.lblDecSum = new DataDynamics.ActiveReports.Label();
			this.lblTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblJanSum = new DataDynamics.ActiveReports.Label();
			this.lblType = new DataDynamics.ActiveReports.Label();
			this.lblBirthDate = new DataDynamics.ActiveReports.Label();
			this.lblPatientName = new DataDynamics.ActiveReports.Label();
			this.lblEmployee = new DataDynamics.ActiveReports.Label();
			this.lblUser = new DataDynamics.ActiveReports.Label();
			this.lblDate = new DataDynamics.ActiveReports.Label();
			this.lblCancelled = new DataDynamics.ActiveReports.Label();
			this.lblAppointment = new DataDynamics.ActiveReports.Label();
			this.groupFooterSum = new DataDynamics.ActiveReports.GroupFooter();
			this.lblGrandTotalHeader = new DataDynamics.ActiveReports.Label();
			this.lblJanTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblFebTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblMarchTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblAprilTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblMayTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblJuneTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblJulyTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblAugTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblSepTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblOctTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblNovTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblDecTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblGrandTotalSum = new DataDynamics.ActiveReports.Label();
			this.lblJanTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblFebTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblMarchTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblAprilTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblMayTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblJuneTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblJulyTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblAugTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblSepTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblOctTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblNovTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblDecTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.lblGrandTotalSumHeader = new DataDynamics.ActiveReports.Label();
			this.groupHeaderStatistics = new DataDynamics.ActiveReports.GroupHeader();
			this.lblDuration = new DataDynamics.ActiveReports.Label();
			this.groupFooterStatistics = new DataDynamics.ActiveReports.GroupFooter();
			this.lblAverage = new DataDynamics.ActiveReports.Label();
			this.reportHeader = new DataDynamics.ActiveReports.ReportHeader();
			this.lblBirthDateFilter = new DataDynamics.ActiveReports.Label();
			this.chkAbsentee = new DataDynamics.ActiveReports.CheckBox();
			this.chkCancelled = new DataDynamics.ActiveReports.CheckBox();
			this.reportFooter = new DataDynamics.ActiveReports.ReportFooter();
			this.lblAgeSpan1 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan2 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan3 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan4 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan5 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan6 = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan7 = new DataDynamics.ActiveReports.Label();
			this.lblDermatologyHeader = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan1Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan2Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan3Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan4Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan5Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan6Details = new DataDynamics.ActiveReports.Label();
			this.lblAgeSpan7Details = new DataDynamics.ActiveReports.Label();
			this.groupHeaderChart = new DataDynamics.ActiveReports.GroupHeader();
			this.picLargeChart = new DataDynamics.ActiveReports.Picture();
			this.groupFooterChart = new DataDynamics.ActiveReports.GroupFooter();
			this.picSmallChart = new DataDynamics.ActiveReports.Picture();
			((System.ComponentModel.ISupportInitialize)(this.picLogo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBusinessName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrganizationNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPostalAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTelephone)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateRange)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFilter)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTypeDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDateDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientNameDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblUserDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCancelledDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppointmentDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDurationDetail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNotification)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMaySumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulySumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalSumDetails)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMaySum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulySum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblType)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblUser)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCancelled)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppointment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMayTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulyTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMayTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulyTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalSumHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDuration)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAverage)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDateFilter)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.chkAbsentee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.chkCancelled)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDermatologyHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan1Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan2Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan3Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan4Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan5Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan6Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan7Details)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.picLargeChart)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.picSmallChart)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Height = 0F;
			this.pageHeader.Name = "pageHeader";
			// 
			// picLogo
			// 
			this.picLogo.Height = 1.02F;
			this.picLogo.HyperLink = null;
			this.picLogo.ImageData = null;
			this.picLogo.Left = 0F;
			this.picLogo.Name = "picLogo";
			this.picLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
			this.picLogo.Top = 0.072F;
			this.picLogo.Width = 1.052F;
			// 
			// lblBusinessName
			// 
			this.lblBusinessName.Height = 0.19F;
			this.lblBusinessName.HyperLink = null;
			this.lblBusinessName.Left = 1.12F;
			this.lblBusinessName.Name = "lblBusinessName";
			this.lblBusinessName.Style = "ddo-char-set: 0";
			this.lblBusinessName.Text = null;
			this.lblBusinessName.Top = 0.072F;
			this.lblBusinessName.Width = 3.365F;
			// 
			// lblOrganizationNumber
			// 
			this.lblOrganizationNumber.Height = 0.19F;
			this.lblOrganizationNumber.HyperLink = null;
			this.lblOrganizationNumber.Left = 1.12F;
			this.lblOrganizationNumber.Name = "lblOrganizationNumber";
			this.lblOrganizationNumber.Style = "ddo-char-set: 0";
			this.lblOrganizationNumber.Text = null;
			this.lblOrganizationNumber.Top = 0.902F;
			this.lblOrganizationNumber.Width = 3.365F;
			// 
			// lblAddress
			// 
			this.lblAddress.Height = 0.19F;
			this.lblAddress.HyperLink = null;
			this.lblAddress.Left = 1.12F;
			this.lblAddress.Name = "lblAddress";
			this.lblAddress.Style = "ddo-char-set: 0";
			this.lblAddress.Text = null;
			this.lblAddress.Top = 0.285F;
			this.lblAddress.Width = 3.365F;
			// 
			// lblPostalAddress
			// 
			this.lblPostalAddress.Height = 0.19F;
			this.lblPostalAddress.HyperLink = null;
			this.lblPostalAddress.Left = 1.12F;
			this.lblPostalAddress.Name = "lblPostalAddress";
			this.lblPostalAddress.Style = "ddo-char-set: 0";
			this.lblPostalAddress.Text = null;
			this.lblPostalAddress.Top = 0.487F;
			this.lblPostalAddress.Width = 3.365F;
			// 
			// lblTelephone
			// 
			this.lblTelephone.Height = 0.19F;
			this.lblTelephone.HyperLink = null;
			this.lblTelephone.Left = 1.12F;
			this.lblTelephone.Name = "lblTelephone";
			this.lblTelephone.Style = "ddo-char-set: 0";
			this.lblTelephone.Text = null;
			this.lblTelephone.Top = 0.7F;
			this.lblTelephone.Width = 3.365F;
			// 
			// lblName
			// 
			this.lblName.Height = 0.19F;
			this.lblName.HyperLink = null;
			this.lblName.Left = 7.133F;
			this.lblName.Name = "lblName";
			this.lblName.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; text-justify: auto; ddo-" +
    "char-set: 0";
			this.lblName.Text = null;
			this.lblName.Top = 0.072F;
			this.lblName.Width = 3.365F;
			// 
			// lblDateRange
			// 
			this.lblDateRange.Height = 0.19F;
			this.lblDateRange.HyperLink = null;
			this.lblDateRange.Left = 7.133F;
			this.lblDateRange.Name = "lblDateRange";
			this.lblDateRange.Style = "text-align: right; text-justify: auto; ddo-char-set: 0";
			this.lblDateRange.Text = null;
			this.lblDateRange.Top = 0.285F;
			this.lblDateRange.Width = 3.365F;
			// 
			// lblFilter
			// 
			this.lblFilter.Height = 0.19F;
			this.lblFilter.HyperLink = null;
			this.lblFilter.Left = 7.133F;
			this.lblFilter.Name = "lblFilter";
			this.lblFilter.Style = "text-align: right; text-justify: auto; ddo-char-set: 0";
			this.lblFilter.Text = null;
			this.lblFilter.Top = 0.487F;
			this.lblFilter.Width = 3.365F;
			// 
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblTypeDetail,
            this.lblBirthDateDetail,
            this.lblPatientNameDetail,
            this.lblEmployeeDetail,
            this.lblUserDetail,
            this.lblDateDetail,
            this.lblCancelledDetail,
            this.lblAppointmentDetail,
            this.lblDurationDetail,
            this.lblEmployeeSumDetails,
            this.lblNotification,
            this.lblJanSumDetails,
            this.lblFebSumDetails,
            this.lblMarchSumDetails,
            this.lblAprilSumDetails,
            this.lblMaySumDetails,
            this.lblJuneSumDetails,
            this.lblJulySumDetails,
            this.lblAugSumDetails,
            this.lblSepSumDetails,
            this.lblOctSumDetails,
            this.lblNovSumDetails,
            this.lblDecSumDetails,
            this.lblTotalSumDetails});
			this.detail.Height = 0.9134121F;
			this.detail.Name = "detail";
			// 
			// lblTypeDetail
			// 
			this.lblTypeDetail.Height = 0.19F;
			this.lblTypeDetail.HyperLink = null;
			this.lblTypeDetail.Left = 0F;
			this.lblTypeDetail.Name = "lblTypeDetail";
			this.lblTypeDetail.Style = "";
			this.lblTypeDetail.Text = "Type";
			this.lblTypeDetail.Top = 0F;
			this.lblTypeDetail.Width = 0.448F;
			// 
			// lblBirthDateDetail
			// 
			this.lblBirthDateDetail.Height = 0.19F;
			this.lblBirthDateDetail.HyperLink = null;
			this.lblBirthDateDetail.Left = 0.448F;
			this.lblBirthDateDetail.Name = "lblBirthDateDetail";
			this.lblBirthDateDetail.Style = "";
			this.lblBirthDateDetail.Text = "Birth date";
			this.lblBirthDateDetail.Top = 0F;
			this.lblBirthDateDetail.Width = 1.27F;
			// 
			// lblPatientNameDetail
			// 
			this.lblPatientNameDetail.Height = 0.19F;
			this.lblPatientNameDetail.HyperLink = null;
			this.lblPatientNameDetail.Left = 1.718F;
			this.lblPatientNameDetail.Name = "lblPatientNameDetail";
			this.lblPatientNameDetail.Style = "";
			this.lblPatientNameDetail.Text = "Name";
			this.lblPatientNameDetail.Top = 0F;
			this.lblPatientNameDetail.Width = 1.719F;
			// 
			// lblEmployeeDetail
			// 
			this.lblEmployeeDetail.Height = 0.19F;
			this.lblEmployeeDetail.HyperLink = null;
			this.lblEmployeeDetail.Left = 3.437F;
			this.lblEmployeeDetail.Name = "lblEmployeeDetail";
			this.lblEmployeeDetail.Style = "";
			this.lblEmployeeDetail.Text = "Employee";
			this.lblEmployeeDetail.Top = 0F;
			this.lblEmployeeDetail.Width = 3.071F;
			// 
			// lblUserDetail
			// 
			this.lblUserDetail.Height = 0.19F;
			this.lblUserDetail.HyperLink = null;
			this.lblUserDetail.Left = 6.508F;
			this.lblUserDetail.Name = "lblUserDetail";
			this.lblUserDetail.Style = "";
			this.lblUserDetail.Text = "User";
			this.lblUserDetail.Top = 0F;
			this.lblUserDetail.Width = 0.822F;
			// 
			// lblDateDetail
			// 
			this.lblDateDetail.Height = 0.19F;
			this.lblDateDetail.HyperLink = null;
			this.lblDateDetail.Left = 7.329999F;
			this.lblDateDetail.Name = "lblDateDetail";
			this.lblDateDetail.Style = "";
			this.lblDateDetail.Text = "Date";
			this.lblDateDetail.Top = 0F;
			this.lblDateDetail.Width = 0.8440007F;
			// 
			// lblCancelledDetail
			// 
			this.lblCancelledDetail.Height = 0.19F;
			this.lblCancelledDetail.HyperLink = null;
			this.lblCancelledDetail.Left = 8.945001F;
			this.lblCancelledDetail.Name = "lblCancelledDetail";
			this.lblCancelledDetail.Style = "";
			this.lblCancelledDetail.Text = "Cancelled";
			this.lblCancelledDetail.Top = 0F;
			this.lblCancelledDetail.Width = 0.8440006F;
			// 
			// lblAppointmentDetail
			// 
			this.lblAppointmentDetail.Height = 0.19F;
			this.lblAppointmentDetail.HyperLink = null;
			this.lblAppointmentDetail.Left = 9.789001F;
			this.lblAppointmentDetail.Name = "lblAppointmentDetail";
			this.lblAppointmentDetail.Style = "text-align: right";
			this.lblAppointmentDetail.Text = "Time";
			this.lblAppointmentDetail.Top = 0F;
			this.lblAppointmentDetail.Width = 0.7089996F;
			// 
			// lblDurationDetail
			// 
			this.lblDurationDetail.Height = 0.19F;
			this.lblDurationDetail.HyperLink = null;
			this.lblDurationDetail.Left = 8.174001F;
			this.lblDurationDetail.Name = "lblDurationDetail";
			this.lblDurationDetail.Style = "";
			this.lblDurationDetail.Text = "Duration";
			this.lblDurationDetail.Top = 0F;
			this.lblDurationDetail.Width = 0.771F;
			// 
			// lblEmployeeSumDetails
			// 
			this.lblEmployeeSumDetails.Height = 0.19F;
			this.lblEmployeeSumDetails.HyperLink = null;
			this.lblEmployeeSumDetails.Left = 0F;
			this.lblEmployeeSumDetails.Name = "lblEmployeeSumDetails";
			this.lblEmployeeSumDetails.Style = "font-size: 8pt";
			this.lblEmployeeSumDetails.Text = "Employee";
			this.lblEmployeeSumDetails.Top = 0.684F;
			this.lblEmployeeSumDetails.Width = 2.381F;
			// 
			// lblNotification
			// 
			this.lblNotification.Height = 0.305F;
			this.lblNotification.HyperLink = null;
			this.lblNotification.Left = 0F;
			this.lblNotification.Name = "lblNotification";
			this.lblNotification.Style = "font-size: 15.75pt; font-weight: bold; ddo-char-set: 0";
			this.lblNotification.Text = "Note: Labels in this section will be hidden and moved programatically";
			this.lblNotification.Top = 0.328F;
			this.lblNotification.Visible = false;
			this.lblNotification.Width = 7.948F;
			// 
			// lblJanSumDetails
			// 
			this.lblJanSumDetails.Height = 0.19F;
			this.lblJanSumDetails.HyperLink = null;
			this.lblJanSumDetails.Left = 2.381F;
			this.lblJanSumDetails.Name = "lblJanSumDetails";
			this.lblJanSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblJanSumDetails.Text = "xx";
			this.lblJanSumDetails.Top = 0.684F;
			this.lblJanSumDetails.Width = 0.6039999F;
			// 
			// lblFebSumDetails
			// 
			this.lblFebSumDetails.Height = 0.19F;
			this.lblFebSumDetails.HyperLink = null;
			this.lblFebSumDetails.Left = 2.99F;
			this.lblFebSumDetails.Name = "lblFebSumDetails";
			this.lblFebSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblFebSumDetails.Text = "xx";
			this.lblFebSumDetails.Top = 0.684F;
			this.lblFebSumDetails.Width = 0.6140002F;
			// 
			// lblMarchSumDetails
			// 
			this.lblMarchSumDetails.Height = 0.19F;
			this.lblMarchSumDetails.HyperLink = null;
			this.lblMarchSumDetails.Left = 3.604F;
			this.lblMarchSumDetails.Name = "lblMarchSumDetails";
			this.lblMarchSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblMarchSumDetails.Text = "xx";
			this.lblMarchSumDetails.Top = 0.684F;
			this.lblMarchSumDetails.Width = 0.6039999F;
			// 
			// lblAprilSumDetails
			// 
			this.lblAprilSumDetails.Height = 0.19F;
			this.lblAprilSumDetails.HyperLink = null;
			this.lblAprilSumDetails.Left = 4.208F;
			this.lblAprilSumDetails.Name = "lblAprilSumDetails";
			this.lblAprilSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblAprilSumDetails.Text = "xx";
			this.lblAprilSumDetails.Top = 0.684F;
			this.lblAprilSumDetails.Width = 0.6140002F;
			// 
			// lblMaySumDetails
			// 
			this.lblMaySumDetails.Height = 0.19F;
			this.lblMaySumDetails.HyperLink = null;
			this.lblMaySumDetails.Left = 4.822F;
			this.lblMaySumDetails.Name = "lblMaySumDetails";
			this.lblMaySumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblMaySumDetails.Text = "xx";
			this.lblMaySumDetails.Top = 0.684F;
			this.lblMaySumDetails.Width = 0.6140002F;
			// 
			// lblJuneSumDetails
			// 
			this.lblJuneSumDetails.Height = 0.19F;
			this.lblJuneSumDetails.HyperLink = null;
			this.lblJuneSumDetails.Left = 5.436F;
			this.lblJuneSumDetails.Name = "lblJuneSumDetails";
			this.lblJuneSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblJuneSumDetails.Text = "xx";
			this.lblJuneSumDetails.Top = 0.684F;
			this.lblJuneSumDetails.Width = 0.6039999F;
			// 
			// lblJulySumDetails
			// 
			this.lblJulySumDetails.Height = 0.19F;
			this.lblJulySumDetails.HyperLink = null;
			this.lblJulySumDetails.Left = 6.04F;
			this.lblJulySumDetails.Name = "lblJulySumDetails";
			this.lblJulySumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblJulySumDetails.Text = "xx";
			this.lblJulySumDetails.Top = 0.684F;
			this.lblJulySumDetails.Width = 0.6039999F;
			// 
			// lblAugSumDetails
			// 
			this.lblAugSumDetails.Height = 0.19F;
			this.lblAugSumDetails.HyperLink = null;
			this.lblAugSumDetails.Left = 6.644001F;
			this.lblAugSumDetails.Name = "lblAugSumDetails";
			this.lblAugSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblAugSumDetails.Text = "xx";
			this.lblAugSumDetails.Top = 0.684F;
			this.lblAugSumDetails.Width = 0.6139988F;
			// 
			// lblSepSumDetails
			// 
			this.lblSepSumDetails.Height = 0.19F;
			this.lblSepSumDetails.HyperLink = null;
			this.lblSepSumDetails.Left = 7.258F;
			this.lblSepSumDetails.Name = "lblSepSumDetails";
			this.lblSepSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblSepSumDetails.Text = "xx";
			this.lblSepSumDetails.Top = 0.684F;
			this.lblSepSumDetails.Width = 0.6039999F;
			// 
			// lblOctSumDetails
			// 
			this.lblOctSumDetails.Height = 0.19F;
			this.lblOctSumDetails.HyperLink = null;
			this.lblOctSumDetails.Left = 7.862F;
			this.lblOctSumDetails.Name = "lblOctSumDetails";
			this.lblOctSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblOctSumDetails.Text = "xx";
			this.lblOctSumDetails.Top = 0.684F;
			this.lblOctSumDetails.Width = 0.6140002F;
			// 
			// lblNovSumDetails
			// 
			this.lblNovSumDetails.Height = 0.19F;
			this.lblNovSumDetails.HyperLink = null;
			this.lblNovSumDetails.Left = 8.476001F;
			this.lblNovSumDetails.Name = "lblNovSumDetails";
			this.lblNovSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblNovSumDetails.Text = "xx";
			this.lblNovSumDetails.Top = 0.684F;
			this.lblNovSumDetails.Width = 0.6039999F;
			// 
			// lblDecSumDetails
			// 
			this.lblDecSumDetails.Height = 0.19F;
			this.lblDecSumDetails.HyperLink = null;
			this.lblDecSumDetails.Left = 9.080001F;
			this.lblDecSumDetails.Name = "lblDecSumDetails";
			this.lblDecSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblDecSumDetails.Text = "xx";
			this.lblDecSumDetails.Top = 0.684F;
			this.lblDecSumDetails.Width = 0.6039999F;
			// 
			// lblTotalSumDetails
			// 
			this.lblTotalSumDetails.Height = 0.19F;
			this.lblTotalSumDetails.HyperLink = null;
			this.lblTotalSumDetails.Left = 9.684F;
			this.lblTotalSumDetails.Name = "lblTotalSumDetails";
			this.lblTotalSumDetails.Style = "font-size: 8pt; text-align: center";
			this.lblTotalSumDetails.Text = "xx";
			this.lblTotalSumDetails.Top = 0.684F;
			this.lblTotalSumDetails.Width = 0.8140001F;
			// 
			// pageFooter
			// 
			this.pageFooter.Height = 0F;
			this.pageFooter.Name = "pageFooter";
			// 
			// groupHeaderSum
			// 
			this.groupHeaderSum.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblEmployeeSum,
            this.lblFebSum,
            this.lblMarchSum,
            this.lblAprilSum,
            this.lblMaySum,
            this.lblJuneSum,
            this.lblJulySum,
            this.lblAugSum,
            this.lblSepSum,
            this.lblOctSum,
            this.lblNovSum,
            this.lblDecSum,
            this.lblTotalSum,
            this.lblJanSum});
			this.groupHeaderSum.Height = 0.19F;
			this.groupHeaderSum.Name = "groupHeaderSum";
			// 
			// lblEmployeeSum
			// 
			this.lblEmployeeSum.Height = 0.19F;
			this.lblEmployeeSum.HyperLink = null;
			this.lblEmployeeSum.Left = 0F;
			this.lblEmployeeSum.Name = "lblEmployeeSum";
			this.lblEmployeeSum.Style = "background-color: LightGrey";
			this.lblEmployeeSum.Text = "Employee";
			this.lblEmployeeSum.Top = 0F;
			this.lblEmployeeSum.Width = 2.381F;
			// 
			// lblFebSum
			// 
			this.lblFebSum.Height = 0.19F;
			this.lblFebSum.HyperLink = null;
			this.lblFebSum.Left = 2.985F;
			this.lblFebSum.Name = "lblFebSum";
			this.lblFebSum.Style = "background-color: LightGrey; text-align: center";
			this.lblFebSum.Text = "Feb";
			this.lblFebSum.Top = 0F;
			this.lblFebSum.Width = 0.619F;
			// 
			// lblMarchSum
			// 
			this.lblMarchSum.Height = 0.19F;
			this.lblMarchSum.HyperLink = null;
			this.lblMarchSum.Left = 3.604F;
			this.lblMarchSum.Name = "lblMarchSum";
			this.lblMarchSum.Style = "background-color: LightGrey; text-align: center";
			this.lblMarchSum.Text = "Mar";
			this.lblMarchSum.Top = 0F;
			this.lblMarchSum.Width = 0.6040001F;
			// 
			// lblAprilSum
			// 
			this.lblAprilSum.Height = 0.19F;
			this.lblAprilSum.HyperLink = null;
			this.lblAprilSum.Left = 4.208F;
			this.lblAprilSum.Name = "lblAprilSum";
			this.lblAprilSum.Style = "background-color: LightGrey; text-align: center";
			this.lblAprilSum.Text = "Apr";
			this.lblAprilSum.Top = 0F;
			this.lblAprilSum.Width = 0.6139998F;
			// 
			// lblMaySum
			// 
			this.lblMaySum.Height = 0.19F;
			this.lblMaySum.HyperLink = null;
			this.lblMaySum.Left = 4.822F;
			this.lblMaySum.Name = "lblMaySum";
			this.lblMaySum.Style = "background-color: LightGrey; text-align: center";
			this.lblMaySum.Text = "May";
			this.lblMaySum.Top = 0F;
			this.lblMaySum.Width = 0.6140003F;
			// 
			// lblJuneSum
			// 
			this.lblJuneSum.Height = 0.19F;
			this.lblJuneSum.HyperLink = null;
			this.lblJuneSum.Left = 5.436F;
			this.lblJuneSum.Name = "lblJuneSum";
			this.lblJuneSum.Style = "background-color: LightGrey; text-align: center";
			this.lblJuneSum.Text = "Jun";
			this.lblJuneSum.Top = 0F;
			this.lblJuneSum.Width = 0.6040001F;
			// 
			// lblJulySum
			// 
			this.lblJulySum.Height = 0.19F;
			this.lblJulySum.HyperLink = null;
			this.lblJulySum.Left = 6.04F;
			this.lblJulySum.Name = "lblJulySum";
			this.lblJulySum.Style = "background-color: LightGrey; text-align: center";
			this.lblJulySum.Text = "Jul";
			this.lblJulySum.Top = 0F;
			this.lblJulySum.Width = 0.6040001F;
			// 
			// lblAugSum
			// 
			this.lblAugSum.Height = 0.19F;
			this.lblAugSum.HyperLink = null;
			this.lblAugSum.Left = 6.644001F;
			this.lblAugSum.Name = "lblAugSum";
			this.lblAugSum.Style = "background-color: LightGrey; text-align: center";
			this.lblAugSum.Text = "Aug";
			this.lblAugSum.Top = 0F;
			this.lblAugSum.Width = 0.6139998F;
			// 
			// lblSepSum
			// 
			this.lblSepSum.Height = 0.19F;
			this.lblSepSum.HyperLink = null;
			this.lblSepSum.Left = 7.258F;
			this.lblSepSum.Name = "lblSepSum";
			this.lblSepSum.Style = "background-color: LightGrey; text-align: center";
			this.lblSepSum.Text = "Sep";
			this.lblSepSum.Top = 0F;
			this.lblSepSum.Width = 0.6040001F;
			// 
			// lblOctSum
			// 
			this.lblOctSum.Height = 0.19F;
			this.lblOctSum.HyperLink = null;
			this.lblOctSum.Left = 7.862F;
			this.lblOctSum.Name = "lblOctSum";
			this.lblOctSum.Style = "background-color: LightGrey; text-align: center";
			this.lblOctSum.Text = "Oct";
			this.lblOctSum.Top = 0F;
			this.lblOctSum.Width = 0.6140003F;
			// 
			// lblNovSum
			// 
			this.lblNovSum.Height = 0.19F;
			this.lblNovSum.HyperLink = null;
			this.lblNovSum.Left = 8.476001F;
			this.lblNovSum.Name = "lblNovSum";
			this.lblNovSum.Style = "background-color: LightGrey; text-align: center";
			this.lblNovSum.Text = "Nov";
			this.lblNovSum.Top = 0F;
			this.lblNovSum.Width = 0.6040001F;
			// 
			// lblDecSum
			// 
			this.lblDecSum.Height = 0.19F;
			this.lblDecSum.HyperLink = null;
			this.lblDecSum.Left = 9.080001F;
			this.lblDecSum.Name = "lblDecSum";
			this.lblDecSum.Style = "background-color: LightGrey; text-align: center";
			this.lblDecSum.Text = "Dec";
			this.lblDecSum.Top = 0F;
			this.lblDecSum.Width = 0.6039991F;
			// 
			// lblTotalSum
			// 
			this.lblTotalSum.Height = 0.19F;
			this.lblTotalSum.HyperLink = null;
			this.lblTotalSum.Left = 9.684F;
			this.lblTotalSum.Name = "lblTotalSum";
			this.lblTotalSum.Style = "background-color: LightGrey; text-align: center";
			this.lblTotalSum.Text = "Sum";
			this.lblTotalSum.Top = 0F;
			this.lblTotalSum.Width = 0.8140001F;
			// 
			// lblJanSum
			// 
			this.lblJanSum.Height = 0.19F;
			this.lblJanSum.HyperLink = null;
			this.lblJanSum.Left = 2.381F;
			this.lblJanSum.Name = "lblJanSum";
			this.lblJanSum.Style = "background-color: LightGrey; text-align: center";
			this.lblJanSum.Text = "Jan";
			this.lblJanSum.Top = 0F;
			this.lblJanSum.Width = 0.6090002F;
			// 
			// lblType
			// 
			this.lblType.Height = 0.19F;
			this.lblType.HyperLink = null;
			this.lblType.Left = 0F;
			this.lblType.Name = "lblType";
			this.lblType.Style = "background-color: LightGrey";
			this.lblType.Text = "Type";
			this.lblType.Top = 0F;
			this.lblType.Width = 0.448F;
			// 
			// lblBirthDate
			// 
			this.lblBirthDate.Height = 0.19F;
			this.lblBirthDate.HyperLink = null;
			this.lblBirthDate.Left = 0.448F;
			this.lblBirthDate.Name = "lblBirthDate";
			this.lblBirthDate.Style = "background-color: LightGrey";
			this.lblBirthDate.Text = "Birth date";
			this.lblBirthDate.Top = 0F;
			this.lblBirthDate.Width = 1.27F;
			// 
			// lblPatientName
			// 
			this.lblPatientName.Height = 0.19F;
			this.lblPatientName.HyperLink = null;
			this.lblPatientName.Left = 1.718F;
			this.lblPatientName.Name = "lblPatientName";
			this.lblPatientName.Style = "background-color: LightGrey";
			this.lblPatientName.Text = "Name";
			this.lblPatientName.Top = 0F;
			this.lblPatientName.Width = 1.719F;
			// 
			// lblEmployee
			// 
			this.lblEmployee.Height = 0.19F;
			this.lblEmployee.HyperLink = null;
			this.lblEmployee.Left = 3.437F;
			this.lblEmployee.Name = "lblEmployee";
			this.lblEmployee.Style = "background-color: LightGrey";
			this.lblEmployee.Text = "Employee";
			this.lblEmployee.Top = 0F;
			this.lblEmployee.Width = 3.071F;
			// 
			// lblUser
			// 
			this.lblUser.Height = 0.19F;
			this.lblUser.HyperLink = null;
			this.lblUser.Left = 6.508F;
			this.lblUser.Name = "lblUser";
			this.lblUser.Style = "background-color: LightGrey";
			this.lblUser.Text = "User";
			this.lblUser.Top = 0F;
			this.lblUser.Width = 0.822F;
			// 
			// lblDate
			// 
			this.lblDate.Height = 0.19F;
			this.lblDate.HyperLink = null;
			this.lblDate.Left = 7.329999F;
			this.lblDate.Name = "lblDate";
			this.lblDate.Style = "background-color: LightGrey";
			this.lblDate.Text = "Date";
			this.lblDate.Top = 0F;
			this.lblDate.Width = 0.8440006F;
			// 
			// lblCancelled
			// 
			this.lblCancelled.Height = 0.19F;
			this.lblCancelled.HyperLink = null;
			this.lblCancelled.Left = 8.945001F;
			this.lblCancelled.Name = "lblCancelled";
			this.lblCancelled.Style = "background-color: LightGrey";
			this.lblCancelled.Text = "Cancelled";
			this.lblCancelled.Top = 0F;
			this.lblCancelled.Width = 0.8440006F;
			// 
			// lblAppointment
			// 
			this.lblAppointment.Height = 0.19F;
			this.lblAppointment.HyperLink = null;
			this.lblAppointment.Left = 9.789001F;
			this.lblAppointment.Name = "lblAppointment";
			this.lblAppointment.Style = "background-color: LightGrey; text-align: right";
			this.lblAppointment.Text = "Time";
			this.lblAppointment.Top = 0F;
			this.lblAppointment.Width = 0.7090006F;
			// 
			// groupFooterSum
			// 
			this.groupFooterSum.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblGrandTotalHeader,
            this.lblJanTotalSum,
            this.lblFebTotalSum,
            this.lblMarchTotalSum,
            this.lblAprilTotalSum,
            this.lblMayTotalSum,
            this.lblJuneTotalSum,
            this.lblJulyTotalSum,
            this.lblAugTotalSum,
            this.lblSepTotalSum,
            this.lblOctTotalSum,
            this.lblNovTotalSum,
            this.lblDecTotalSum,
            this.lblGrandTotalSum,
            this.lblJanTotalSumHeader,
            this.lblFebTotalSumHeader,
            this.lblMarchTotalSumHeader,
            this.lblAprilTotalSumHeader,
            this.lblMayTotalSumHeader,
            this.lblJuneTotalSumHeader,
            this.lblJulyTotalSumHeader,
            this.lblAugTotalSumHeader,
            this.lblSepTotalSumHeader,
            this.lblOctTotalSumHeader,
            this.lblNovTotalSumHeader,
            this.lblDecTotalSumHeader,
            this.lblGrandTotalSumHeader});
			this.groupFooterSum.Height = 0.6651246F;
			this.groupFooterSum.Name = "groupFooterSum";
			// 
			// lblGrandTotalHeader
			// 
			this.lblGrandTotalHeader.Height = 0.19F;
			this.lblGrandTotalHeader.HyperLink = null;
			this.lblGrandTotalHeader.Left = 0F;
			this.lblGrandTotalHeader.Name = "lblGrandTotalHeader";
			this.lblGrandTotalHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblGrandTotalHeader.Text = "Grand Total";
			this.lblGrandTotalHeader.Top = 0F;
			this.lblGrandTotalHeader.Width = 10.498F;
			// 
			// lblJanTotalSum
			// 
			this.lblJanTotalSum.Height = 0.19F;
			this.lblJanTotalSum.HyperLink = null;
			this.lblJanTotalSum.Left = 0F;
			this.lblJanTotalSum.Name = "lblJanTotalSum";
			this.lblJanTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblJanTotalSum.Text = "xx";
			this.lblJanTotalSum.Top = 0.379F;
			this.lblJanTotalSum.Width = 0.8138F;
			// 
			// lblFebTotalSum
			// 
			this.lblFebTotalSum.Height = 0.19F;
			this.lblFebTotalSum.HyperLink = null;
			this.lblFebTotalSum.Left = 0.814F;
			this.lblFebTotalSum.Name = "lblFebTotalSum";
			this.lblFebTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblFebTotalSum.Text = "xx";
			this.lblFebTotalSum.Top = 0.379F;
			this.lblFebTotalSum.Width = 0.8138F;
			// 
			// lblMarchTotalSum
			// 
			this.lblMarchTotalSum.Height = 0.19F;
			this.lblMarchTotalSum.HyperLink = null;
			this.lblMarchTotalSum.Left = 1.628F;
			this.lblMarchTotalSum.Name = "lblMarchTotalSum";
			this.lblMarchTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblMarchTotalSum.Text = "xx";
			this.lblMarchTotalSum.Top = 0.379F;
			this.lblMarchTotalSum.Width = 0.8138F;
			// 
			// lblAprilTotalSum
			// 
			this.lblAprilTotalSum.Height = 0.19F;
			this.lblAprilTotalSum.HyperLink = null;
			this.lblAprilTotalSum.Left = 2.431F;
			this.lblAprilTotalSum.Name = "lblAprilTotalSum";
			this.lblAprilTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblAprilTotalSum.Text = "xx";
			this.lblAprilTotalSum.Top = 0.379F;
			this.lblAprilTotalSum.Width = 0.8138F;
			// 
			// lblMayTotalSum
			// 
			this.lblMayTotalSum.Height = 0.19F;
			this.lblMayTotalSum.HyperLink = null;
			this.lblMayTotalSum.Left = 3.25F;
			this.lblMayTotalSum.Name = "lblMayTotalSum";
			this.lblMayTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblMayTotalSum.Text = "xx";
			this.lblMayTotalSum.Top = 0.379F;
			this.lblMayTotalSum.Width = 0.8138F;
			// 
			// lblJuneTotalSum
			// 
			this.lblJuneTotalSum.Height = 0.19F;
			this.lblJuneTotalSum.HyperLink = null;
			this.lblJuneTotalSum.Left = 4.064F;
			this.lblJuneTotalSum.Name = "lblJuneTotalSum";
			this.lblJuneTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblJuneTotalSum.Text = "xx";
			this.lblJuneTotalSum.Top = 0.379F;
			this.lblJuneTotalSum.Width = 0.8138F;
			// 
			// lblJulyTotalSum
			// 
			this.lblJulyTotalSum.Height = 0.19F;
			this.lblJulyTotalSum.HyperLink = null;
			this.lblJulyTotalSum.Left = 4.878F;
			this.lblJulyTotalSum.Name = "lblJulyTotalSum";
			this.lblJulyTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblJulyTotalSum.Text = "xx";
			this.lblJulyTotalSum.Top = 0.379F;
			this.lblJulyTotalSum.Width = 0.8138F;
			// 
			// lblAugTotalSum
			// 
			this.lblAugTotalSum.Height = 0.19F;
			this.lblAugTotalSum.HyperLink = null;
			this.lblAugTotalSum.Left = 5.684F;
			this.lblAugTotalSum.Name = "lblAugTotalSum";
			this.lblAugTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblAugTotalSum.Text = "xx";
			this.lblAugTotalSum.Top = 0.379F;
			this.lblAugTotalSum.Width = 0.8138F;
			// 
			// lblSepTotalSum
			// 
			this.lblSepTotalSum.Height = 0.19F;
			this.lblSepTotalSum.HyperLink = null;
			this.lblSepTotalSum.Left = 6.498F;
			this.lblSepTotalSum.Name = "lblSepTotalSum";
			this.lblSepTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblSepTotalSum.Text = "xx";
			this.lblSepTotalSum.Top = 0.379F;
			this.lblSepTotalSum.Width = 0.8138F;
			// 
			// lblOctTotalSum
			// 
			this.lblOctTotalSum.Height = 0.19F;
			this.lblOctTotalSum.HyperLink = null;
			this.lblOctTotalSum.Left = 7.31F;
			this.lblOctTotalSum.Name = "lblOctTotalSum";
			this.lblOctTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblOctTotalSum.Text = "xx";
			this.lblOctTotalSum.Top = 0.379F;
			this.lblOctTotalSum.Width = 0.8138F;
			// 
			// lblNovTotalSum
			// 
			this.lblNovTotalSum.Height = 0.19F;
			this.lblNovTotalSum.HyperLink = null;
			this.lblNovTotalSum.Left = 8.124001F;
			this.lblNovTotalSum.Name = "lblNovTotalSum";
			this.lblNovTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblNovTotalSum.Text = "xx";
			this.lblNovTotalSum.Top = 0.3789999F;
			this.lblNovTotalSum.Width = 0.8138F;
			// 
			// lblDecTotalSum
			// 
			this.lblDecTotalSum.Height = 0.19F;
			this.lblDecTotalSum.HyperLink = null;
			this.lblDecTotalSum.Left = 8.938001F;
			this.lblDecTotalSum.Name = "lblDecTotalSum";
			this.lblDecTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblDecTotalSum.Text = "xx";
			this.lblDecTotalSum.Top = 0.3789999F;
			this.lblDecTotalSum.Width = 0.8138F;
			// 
			// lblGrandTotalSum
			// 
			this.lblGrandTotalSum.Height = 0.19F;
			this.lblGrandTotalSum.HyperLink = null;
			this.lblGrandTotalSum.Left = 9.752001F;
			this.lblGrandTotalSum.Name = "lblGrandTotalSum";
			this.lblGrandTotalSum.Style = "font-size: 8pt; text-align: center";
			this.lblGrandTotalSum.Text = "xx";
			this.lblGrandTotalSum.Top = 0.379F;
			this.lblGrandTotalSum.Width = 0.7459993F;
			// 
			// lblJanTotalSumHeader
			// 
			this.lblJanTotalSumHeader.Height = 0.19F;
			this.lblJanTotalSumHeader.HyperLink = null;
			this.lblJanTotalSumHeader.Left = 0F;
			this.lblJanTotalSumHeader.Name = "lblJanTotalSumHeader";
			this.lblJanTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblJanTotalSumHeader.Text = "Jan";
			this.lblJanTotalSumHeader.Top = 0.19F;
			this.lblJanTotalSumHeader.Width = 0.8138F;
			// 
			// lblFebTotalSumHeader
			// 
			this.lblFebTotalSumHeader.Height = 0.19F;
			this.lblFebTotalSumHeader.HyperLink = null;
			this.lblFebTotalSumHeader.Left = 0.814F;
			this.lblFebTotalSumHeader.Name = "lblFebTotalSumHeader";
			this.lblFebTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblFebTotalSumHeader.Text = "Feb";
			this.lblFebTotalSumHeader.Top = 0.19F;
			this.lblFebTotalSumHeader.Width = 0.8138F;
			// 
			// lblMarchTotalSumHeader
			// 
			this.lblMarchTotalSumHeader.Height = 0.19F;
			this.lblMarchTotalSumHeader.HyperLink = null;
			this.lblMarchTotalSumHeader.Left = 1.628F;
			this.lblMarchTotalSumHeader.Name = "lblMarchTotalSumHeader";
			this.lblMarchTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblMarchTotalSumHeader.Text = "Mar";
			this.lblMarchTotalSumHeader.Top = 0.19F;
			this.lblMarchTotalSumHeader.Width = 0.8138F;
			// 
			// lblAprilTotalSumHeader
			// 
			this.lblAprilTotalSumHeader.Height = 0.19F;
			this.lblAprilTotalSumHeader.HyperLink = null;
			this.lblAprilTotalSumHeader.Left = 2.431F;
			this.lblAprilTotalSumHeader.Name = "lblAprilTotalSumHeader";
			this.lblAprilTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblAprilTotalSumHeader.Text = "Apr";
			this.lblAprilTotalSumHeader.Top = 0.19F;
			this.lblAprilTotalSumHeader.Width = 0.8138F;
			// 
			// lblMayTotalSumHeader
			// 
			this.lblMayTotalSumHeader.Height = 0.19F;
			this.lblMayTotalSumHeader.HyperLink = null;
			this.lblMayTotalSumHeader.Left = 3.25F;
			this.lblMayTotalSumHeader.Name = "lblMayTotalSumHeader";
			this.lblMayTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblMayTotalSumHeader.Text = "May";
			this.lblMayTotalSumHeader.Top = 0.19F;
			this.lblMayTotalSumHeader.Width = 0.8138F;
			// 
			// lblJuneTotalSumHeader
			// 
			this.lblJuneTotalSumHeader.Height = 0.19F;
			this.lblJuneTotalSumHeader.HyperLink = null;
			this.lblJuneTotalSumHeader.Left = 4.064F;
			this.lblJuneTotalSumHeader.Name = "lblJuneTotalSumHeader";
			this.lblJuneTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblJuneTotalSumHeader.Text = "Jun";
			this.lblJuneTotalSumHeader.Top = 0.19F;
			this.lblJuneTotalSumHeader.Width = 0.8138F;
			// 
			// lblJulyTotalSumHeader
			// 
			this.lblJulyTotalSumHeader.Height = 0.19F;
			this.lblJulyTotalSumHeader.HyperLink = null;
			this.lblJulyTotalSumHeader.Left = 4.878F;
			this.lblJulyTotalSumHeader.Name = "lblJulyTotalSumHeader";
			this.lblJulyTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblJulyTotalSumHeader.Text = "Jul";
			this.lblJulyTotalSumHeader.Top = 0.19F;
			this.lblJulyTotalSumHeader.Width = 0.8138F;
			// 
			// lblAugTotalSumHeader
			// 
			this.lblAugTotalSumHeader.Height = 0.19F;
			this.lblAugTotalSumHeader.HyperLink = null;
			this.lblAugTotalSumHeader.Left = 5.684F;
			this.lblAugTotalSumHeader.Name = "lblAugTotalSumHeader";
			this.lblAugTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblAugTotalSumHeader.Text = "Aug";
			this.lblAugTotalSumHeader.Top = 0.19F;
			this.lblAugTotalSumHeader.Width = 0.8138F;
			// 
			// lblSepTotalSumHeader
			// 
			this.lblSepTotalSumHeader.Height = 0.19F;
			this.lblSepTotalSumHeader.HyperLink = null;
			this.lblSepTotalSumHeader.Left = 6.498F;
			this.lblSepTotalSumHeader.Name = "lblSepTotalSumHeader";
			this.lblSepTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblSepTotalSumHeader.Text = "Sep";
			this.lblSepTotalSumHeader.Top = 0.19F;
			this.lblSepTotalSumHeader.Width = 0.8138F;
			// 
			// lblOctTotalSumHeader
			// 
			this.lblOctTotalSumHeader.Height = 0.19F;
			this.lblOctTotalSumHeader.HyperLink = null;
			this.lblOctTotalSumHeader.Left = 7.31F;
			this.lblOctTotalSumHeader.Name = "lblOctTotalSumHeader";
			this.lblOctTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblOctTotalSumHeader.Text = "Oct";
			this.lblOctTotalSumHeader.Top = 0.19F;
			this.lblOctTotalSumHeader.Width = 0.8138F;
			// 
			// lblNovTotalSumHeader
			// 
			this.lblNovTotalSumHeader.Height = 0.19F;
			this.lblNovTotalSumHeader.HyperLink = null;
			this.lblNovTotalSumHeader.Left = 8.124F;
			this.lblNovTotalSumHeader.Name = "lblNovTotalSumHeader";
			this.lblNovTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblNovTotalSumHeader.Text = "Nov";
			this.lblNovTotalSumHeader.Top = 0.1899999F;
			this.lblNovTotalSumHeader.Width = 0.8138F;
			// 
			// lblDecTotalSumHeader
			// 
			this.lblDecTotalSumHeader.Height = 0.19F;
			this.lblDecTotalSumHeader.HyperLink = null;
			this.lblDecTotalSumHeader.Left = 8.938F;
			this.lblDecTotalSumHeader.Name = "lblDecTotalSumHeader";
			this.lblDecTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblDecTotalSumHeader.Text = "Dec";
			this.lblDecTotalSumHeader.Top = 0.1899999F;
			this.lblDecTotalSumHeader.Width = 0.8138F;
			// 
			// lblGrandTotalSumHeader
			// 
			this.lblGrandTotalSumHeader.Height = 0.19F;
			this.lblGrandTotalSumHeader.HyperLink = null;
			this.lblGrandTotalSumHeader.Left = 9.752001F;
			this.lblGrandTotalSumHeader.Name = "lblGrandTotalSumHeader";
			this.lblGrandTotalSumHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblGrandTotalSumHeader.Text = "Total";
			this.lblGrandTotalSumHeader.Top = 0.19F;
			this.lblGrandTotalSumHeader.Width = 0.7459993F;
			// 
			// groupHeaderStatistics
			// 
			this.groupHeaderStatistics.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblType,
            this.lblBirthDate,
            this.lblPatientName,
            this.lblEmployee,
            this.lblUser,
            this.lblDate,
            this.lblCancelled,
            this.lblAppointment,
            this.lblDuration});
			this.groupHeaderStatistics.Height = 0.1875F;
			this.groupHeaderStatistics.Name = "groupHeaderStatistics";
			// 
			// lblDuration
			// 
			this.lblDuration.Height = 0.19F;
			this.lblDuration.HyperLink = null;
			this.lblDuration.Left = 8.174001F;
			this.lblDuration.Name = "lblDuration";
			this.lblDuration.Style = "background-color: LightGrey";
			this.lblDuration.Text = "Duration";
			this.lblDuration.Top = 0F;
			this.lblDuration.Width = 0.7709998F;
			// 
			// groupFooterStatistics
			// 
			this.groupFooterStatistics.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblAverage});
			this.groupFooterStatistics.Height = 0.2604167F;
			this.groupFooterStatistics.Name = "groupFooterStatistics";
			// 
			// lblAverage
			// 
			this.lblAverage.Height = 0.19F;
			this.lblAverage.HyperLink = null;
			this.lblAverage.Left = 6.06F;
			this.lblAverage.Name = "lblAverage";
			this.lblAverage.Style = "text-align: right; text-justify: auto; ddo-char-set: 0";
			this.lblAverage.Text = null;
			this.lblAverage.Top = 0.03F;
			this.lblAverage.Width = 4.438F;
			// 
			// reportHeader
			// 
			this.reportHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.picLogo,
            this.lblBusinessName,
            this.lblOrganizationNumber,
            this.lblAddress,
            this.lblPostalAddress,
            this.lblTelephone,
            this.lblName,
            this.lblDateRange,
            this.lblFilter,
            this.lblBirthDateFilter,
            this.chkAbsentee,
            this.chkCancelled});
			this.reportHeader.Height = 1.293083F;
			this.reportHeader.Name = "reportHeader";
			// 
			// lblBirthDateFilter
			// 
			this.lblBirthDateFilter.Height = 0.19F;
			this.lblBirthDateFilter.HyperLink = null;
			this.lblBirthDateFilter.Left = 7.133F;
			this.lblBirthDateFilter.Name = "lblBirthDateFilter";
			this.lblBirthDateFilter.Style = "text-align: right; text-justify: auto; ddo-char-set: 0";
			this.lblBirthDateFilter.Text = null;
			this.lblBirthDateFilter.Top = 0.7F;
			this.lblBirthDateFilter.Width = 3.365F;
			// 
			// chkAbsentee
			// 
			this.chkAbsentee.Height = 0.19F;
			this.chkAbsentee.Left = 8.061001F;
			this.chkAbsentee.Name = "chkAbsentee";
			this.chkAbsentee.Style = "";
			this.chkAbsentee.Text = "Absentee";
			this.chkAbsentee.Top = 0.9030001F;
			this.chkAbsentee.Width = 0.9910002F;
			// 
			// chkCancelled
			// 
			this.chkCancelled.Height = 0.19F;
			this.chkCancelled.Left = 9.06F;
			this.chkCancelled.Name = "chkCancelled";
			this.chkCancelled.Style = "";
			this.chkCancelled.Text = "Cancelled";
			this.chkCancelled.Top = 0.9030001F;
			this.chkCancelled.Width = 1.438F;
			// 
			// reportFooter
			// 
			this.reportFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblAgeSpan1,
            this.lblAgeSpan2,
            this.lblAgeSpan3,
            this.lblAgeSpan4,
            this.lblAgeSpan5,
            this.lblAgeSpan6,
            this.lblAgeSpan7,
            this.lblDermatologyHeader,
            this.lblAgeSpan1Details,
            this.lblAgeSpan2Details,
            this.lblAgeSpan3Details,
            this.lblAgeSpan4Details,
            this.lblAgeSpan5Details,
            this.lblAgeSpan6Details,
            this.lblAgeSpan7Details});
			this.reportFooter.Height = 0.6979166F;
			this.reportFooter.KeepTogether = true;
			this.reportFooter.Name = "reportFooter";
			// 
			// lblAgeSpan1
			// 
			this.lblAgeSpan1.Height = 0.19F;
			this.lblAgeSpan1.HyperLink = null;
			this.lblAgeSpan1.Left = 0F;
			this.lblAgeSpan1.Name = "lblAgeSpan1";
			this.lblAgeSpan1.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan1.Text = "0-19";
			this.lblAgeSpan1.Top = 0.184F;
			this.lblAgeSpan1.Width = 1.51F;
			// 
			// lblAgeSpan2
			// 
			this.lblAgeSpan2.Height = 0.19F;
			this.lblAgeSpan2.HyperLink = null;
			this.lblAgeSpan2.Left = 1.508F;
			this.lblAgeSpan2.Name = "lblAgeSpan2";
			this.lblAgeSpan2.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan2.Text = "20-30";
			this.lblAgeSpan2.Top = 0.184F;
			this.lblAgeSpan2.Width = 1.51F;
			// 
			// lblAgeSpan3
			// 
			this.lblAgeSpan3.Height = 0.19F;
			this.lblAgeSpan3.HyperLink = null;
			this.lblAgeSpan3.Left = 3.026F;
			this.lblAgeSpan3.Name = "lblAgeSpan3";
			this.lblAgeSpan3.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan3.Text = "31-40";
			this.lblAgeSpan3.Top = 0.184F;
			this.lblAgeSpan3.Width = 1.51F;
			// 
			// lblAgeSpan4
			// 
			this.lblAgeSpan4.Height = 0.19F;
			this.lblAgeSpan4.HyperLink = null;
			this.lblAgeSpan4.Left = 4.534F;
			this.lblAgeSpan4.Name = "lblAgeSpan4";
			this.lblAgeSpan4.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan4.Text = "41-50";
			this.lblAgeSpan4.Top = 0.184F;
			this.lblAgeSpan4.Width = 1.51F;
			// 
			// lblAgeSpan5
			// 
			this.lblAgeSpan5.Height = 0.19F;
			this.lblAgeSpan5.HyperLink = null;
			this.lblAgeSpan5.Left = 6.042F;
			this.lblAgeSpan5.Name = "lblAgeSpan5";
			this.lblAgeSpan5.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan5.Text = "51-60";
			this.lblAgeSpan5.Top = 0.184F;
			this.lblAgeSpan5.Width = 1.51F;
			// 
			// lblAgeSpan6
			// 
			this.lblAgeSpan6.Height = 0.19F;
			this.lblAgeSpan6.HyperLink = null;
			this.lblAgeSpan6.Left = 7.55F;
			this.lblAgeSpan6.Name = "lblAgeSpan6";
			this.lblAgeSpan6.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan6.Text = "61-70";
			this.lblAgeSpan6.Top = 0.184F;
			this.lblAgeSpan6.Width = 1.51F;
			// 
			// lblAgeSpan7
			// 
			this.lblAgeSpan7.Height = 0.19F;
			this.lblAgeSpan7.HyperLink = null;
			this.lblAgeSpan7.Left = 9.06F;
			this.lblAgeSpan7.Name = "lblAgeSpan7";
			this.lblAgeSpan7.Style = "background-color: LightGrey; text-align: center";
			this.lblAgeSpan7.Text = "70-";
			this.lblAgeSpan7.Top = 0.184F;
			this.lblAgeSpan7.Width = 1.446001F;
			// 
			// lblDermatologyHeader
			// 
			this.lblDermatologyHeader.Height = 0.19F;
			this.lblDermatologyHeader.HyperLink = null;
			this.lblDermatologyHeader.Left = 0F;
			this.lblDermatologyHeader.Name = "lblDermatologyHeader";
			this.lblDermatologyHeader.Style = "background-color: LightGrey; text-align: center";
			this.lblDermatologyHeader.Text = "Dermatology";
			this.lblDermatologyHeader.Top = 0F;
			this.lblDermatologyHeader.Width = 10.506F;
			// 
			// lblAgeSpan1Details
			// 
			this.lblAgeSpan1Details.Height = 0.19F;
			this.lblAgeSpan1Details.HyperLink = null;
			this.lblAgeSpan1Details.Left = 0F;
			this.lblAgeSpan1Details.Name = "lblAgeSpan1Details";
			this.lblAgeSpan1Details.Style = "text-align: center";
			this.lblAgeSpan1Details.Text = "xx";
			this.lblAgeSpan1Details.Top = 0.375F;
			this.lblAgeSpan1Details.Width = 1.51F;
			// 
			// lblAgeSpan2Details
			// 
			this.lblAgeSpan2Details.Height = 0.19F;
			this.lblAgeSpan2Details.HyperLink = null;
			this.lblAgeSpan2Details.Left = 1.508F;
			this.lblAgeSpan2Details.Name = "lblAgeSpan2Details";
			this.lblAgeSpan2Details.Style = "text-align: center";
			this.lblAgeSpan2Details.Text = "xx";
			this.lblAgeSpan2Details.Top = 0.375F;
			this.lblAgeSpan2Details.Width = 1.51F;
			// 
			// lblAgeSpan3Details
			// 
			this.lblAgeSpan3Details.Height = 0.19F;
			this.lblAgeSpan3Details.HyperLink = null;
			this.lblAgeSpan3Details.Left = 3.026F;
			this.lblAgeSpan3Details.Name = "lblAgeSpan3Details";
			this.lblAgeSpan3Details.Style = "text-align: center";
			this.lblAgeSpan3Details.Text = "xx";
			this.lblAgeSpan3Details.Top = 0.375F;
			this.lblAgeSpan3Details.Width = 1.51F;
			// 
			// lblAgeSpan4Details
			// 
			this.lblAgeSpan4Details.Height = 0.19F;
			this.lblAgeSpan4Details.HyperLink = null;
			this.lblAgeSpan4Details.Left = 4.534F;
			this.lblAgeSpan4Details.Name = "lblAgeSpan4Details";
			this.lblAgeSpan4Details.Style = "text-align: center";
			this.lblAgeSpan4Details.Text = "xx";
			this.lblAgeSpan4Details.Top = 0.375F;
			this.lblAgeSpan4Details.Width = 1.51F;
			// 
			// lblAgeSpan5Details
			// 
			this.lblAgeSpan5Details.Height = 0.19F;
			this.lblAgeSpan5Details.HyperLink = null;
			this.lblAgeSpan5Details.Left = 6.042F;
			this.lblAgeSpan5Details.Name = "lblAgeSpan5Details";
			this.lblAgeSpan5Details.Style = "text-align: center";
			this.lblAgeSpan5Details.Text = "xx";
			this.lblAgeSpan5Details.Top = 0.373F;
			this.lblAgeSpan5Details.Width = 1.51F;
			// 
			// lblAgeSpan6Details
			// 
			this.lblAgeSpan6Details.Height = 0.19F;
			this.lblAgeSpan6Details.HyperLink = null;
			this.lblAgeSpan6Details.Left = 7.55F;
			this.lblAgeSpan6Details.Name = "lblAgeSpan6Details";
			this.lblAgeSpan6Details.Style = "text-align: center";
			this.lblAgeSpan6Details.Text = "xx";
			this.lblAgeSpan6Details.Top = 0.375F;
			this.lblAgeSpan6Details.Width = 1.51F;
			// 
			// lblAgeSpan7Details
			// 
			this.lblAgeSpan7Details.Height = 0.19F;
			this.lblAgeSpan7Details.HyperLink = null;
			this.lblAgeSpan7Details.Left = 9.06F;
			this.lblAgeSpan7Details.Name = "lblAgeSpan7Details";
			this.lblAgeSpan7Details.Style = "text-align: center";
			this.lblAgeSpan7Details.Text = "xx";
			this.lblAgeSpan7Details.Top = 0.373F;
			this.lblAgeSpan7Details.Width = 1.446F;
			// 
			// groupHeaderChart
			// 
			this.groupHeaderChart.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.picLargeChart});
			this.groupHeaderChart.Height = 4.697917F;
			this.groupHeaderChart.Name = "groupHeaderChart";
			// 
			// picLargeChart
			// 
			this.picLargeChart.Height = 4.646F;
			this.picLargeChart.ImageData = null;
			this.picLargeChart.Left = 0F;
			this.picLargeChart.Name = "picLargeChart";
			this.picLargeChart.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
			this.picLargeChart.Top = 0F;
			this.picLargeChart.Width = 10.498F;
			// 
			// groupFooterChart
			// 
			this.groupFooterChart.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.picSmallChart});
			this.groupFooterChart.Height = 1.219083F;
			this.groupFooterChart.Name = "groupFooterChart";
			// 
			// picSmallChart
			// 
			this.picSmallChart.Height = 1.125F;
			this.picSmallChart.ImageData = null;
			this.picSmallChart.Left = 0F;
			this.picSmallChart.Name = "picSmallChart";
			this.picSmallChart.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
			this.picSmallChart.Top = 0.052F;
			this.picSmallChart.Width = 10.498F;
			// 
			// rptWaitingListStatistics
			// 
			this.MasterReport = false;
			this.PageSettings.Collate = DataDynamics.ActiveReports.PageSettings.PrinterCollate.True;
			this.PageSettings.Margins.Bottom = 0.25F;
			this.PageSettings.Margins.Left = 0.25F;
			this.PageSettings.Margins.Right = 0.18F;
			this.PageSettings.Margins.Top = 0.32F;
			this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.PrintWidth = 10.768F;
			this.Sections.Add(this.reportHeader);
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.groupHeaderSum);
			this.Sections.Add(this.groupHeaderStatistics);
			this.Sections.Add(this.groupHeaderChart);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooterSum);
			this.Sections.Add(this.groupFooterStatistics);
			this.Sections.Add(this.groupFooterChart);
			this.Sections.Add(this.pageFooter);
			this.Sections.Add(this.reportFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
                    "-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.picLogo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBusinessName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrganizationNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPostalAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTelephone)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateRange)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFilter)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTypeDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDateDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientNameDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblUserDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCancelledDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppointmentDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDurationDetail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNotification)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMaySumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulySumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalSumDetails)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMaySum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulySum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblType)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblUser)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCancelled)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppointment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMayTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulyTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJanTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFebTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMarchTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAprilTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblMayTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJuneTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblJulyTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAugTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSepTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOctTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNovTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDecTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGrandTotalSumHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDuration)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAverage)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBirthDateFilter)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.chkAbsentee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.chkCancelled)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDermatologyHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan1Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan2Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan3Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan4Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan5Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan6Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAgeSpan7Details)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.picLargeChart)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.picSmallChart)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}

		#endregion
    }
}
