/*
 * Builds a printable booking list for a date range, grouped by start date, with patient, employee,
 * start time, duration and, optionally, the summed treatment amount per booking. The constructor
 * links the Booking table to its Patient, Employee and lnkBookingTreatment child tables by
 * BookingID and binds the report to the Booking table. FetchData parses each record's Start value
 * into the date and time fields that the group header and detail rows display. Detail_Format reads
 * Booking rows by its own counter and feeds per-group amount sums, which each group footer adds to
 * the running totals before the report footer prints them with patient and visit counts.
 */
using System;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.Scheduler.Reports
{
	public class rptPatientsFromTo : DataDynamics.ActiveReports.ActiveReport
	{
		#region Variables
		private string _date;
		private string _patientName;
		private string _employeeName;
		private string _startTime;
		/// <summary>
		/// Index of the Booking row that the next Detail_Format call reads; it assumes detail
		/// sections fire once per Booking row, in table order.
		/// </summary>
		private int _cnt;
		/// <summary>
		/// True means the next detail row is shaded, so rows alternate WhiteSmoke and transparent,
		/// starting with shaded.
		/// </summary>
		private bool _alternate;
		/// <summary>
		/// Amount sum for the current date group, added by calculateRowsValue and zeroed by
		/// GroupFooter1_Format.
		/// </summary>
		private double _calculatedGroupSum;
		private double _calculatedTotalSum;
		private double _resultGroupSum;
		private double _resultTotalSum;
		private bool _showEconomy;
		/// <summary>
		/// Counts only bookings that have a Patient child row, so bookings without a patient are
		/// not counted as visits.
		/// </summary>
		private int _bookings;
		private DataDynamics.ActiveReports.Label lblPatients;
		private DataDynamics.ActiveReports.Label lblVisits;
		/// <summary>
		/// Distinct patient ActorID values; its Count becomes the patient figure in the report
		/// footer.
		/// </summary>
		private System.Collections.ArrayList _actorIDs;
		#endregion

        public rptPatientsFromTo(ref System.Data.DataSet ds, DateTime fromDate, DateTime toDate, bool showEconomy)
		{

			InitializeComponent();

			// These relation names are the ones Detail_Format passes to GetChildRows; adding them
			// to a dataset that already holds relations with the same names throws.
			ds.Tables["Booking"].ChildRelations.Add("Patient", ds.Tables["Booking"].Columns["BookingID"], ds.Tables["Patient"].Columns["BookingID"]);
			ds.Tables["Booking"].ChildRelations.Add("Employee", ds.Tables["Booking"].Columns["BookingID"], ds.Tables["Employee"].Columns["BookingID"]);
			ds.Tables["Booking"].ChildRelations.Add("lnkBookingTreatment", ds.Tables["Booking"].Columns["BookingID"], ds.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);

			// DataSource must be set before getEmployeesText, which reads the Employee table back
			// from it.
			this.DataSource = ds;
			this.DataMember = "Booking";

			this.artxtTo.Text = toDate.ToShortDateString();
			this.artxtFrom.Text = fromDate.ToShortDateString();

			this._cnt = 0;
			this._calculatedGroupSum = 0.0;
			this._calculatedTotalSum = 0.0;
			this._resultGroupSum = 0.0;
			this._resultTotalSum = 0.0;
			this._alternate = true;
			this._showEconomy = showEconomy;
			this._bookings = 0;
			this._actorIDs = new System.Collections.ArrayList();

			// Translate replaces the designer's default label texts, so it must run after
			// InitializeComponent.
			this.Translate();
			this.artxtEmployees.Text = this.getEmployeesText();

			if (!_showEconomy)
				hideEconomy();
		}

		#region ActiveReports Designer generated code

		private DataDynamics.ActiveReports.Detail Detail;
		private DataDynamics.ActiveReports.TextBox artxtPatient;
		private DataDynamics.ActiveReports.TextBox artxtEmployee;
		private DataDynamics.ActiveReports.TextBox artxtStartTime;
		private DataDynamics.ActiveReports.TextBox artxtDuration;
		private DataDynamics.ActiveReports.TextBox artxtcalculated;
		private DataDynamics.ActiveReports.TextBox artxtResult;
		private DataDynamics.ActiveReports.ReportHeader ReportHeader;
		private DataDynamics.ActiveReports.ReportFooter ReportFooter;
		private DataDynamics.ActiveReports.TextBox artxtTotalResult;
		private DataDynamics.ActiveReports.TextBox artxtTotalCalculated;
		private DataDynamics.ActiveReports.TextBox artxtTotalDuration;
		private DataDynamics.ActiveReports.Label arlblTotal;
		private DataDynamics.ActiveReports.Line Line2;
		private DataDynamics.ActiveReports.Line Line3;
		private DataDynamics.ActiveReports.PageHeader PageHeader;
		private DataDynamics.ActiveReports.Label arlblResult;
		private DataDynamics.ActiveReports.Label arlblCalculated;
		private DataDynamics.ActiveReports.Label arlblHeader;
		private DataDynamics.ActiveReports.Label arlblFrom;
		private DataDynamics.ActiveReports.Label arlblTo;
		private DataDynamics.ActiveReports.TextBox artxtFrom;
		private DataDynamics.ActiveReports.TextBox artxtTo;
		private DataDynamics.ActiveReports.TextBox artxtEmployees;
		private DataDynamics.ActiveReports.Label arlblPatient;
		private DataDynamics.ActiveReports.Label arlblDuration;
		private DataDynamics.ActiveReports.Label arlblStartTime;
		private DataDynamics.ActiveReports.Label arlblEmployee;
		private DataDynamics.ActiveReports.Line Line;
		private DataDynamics.ActiveReports.GroupHeader GroupHeader1;
		private DataDynamics.ActiveReports.TextBox artxtDate;
		private DataDynamics.ActiveReports.Line Line1;
		private DataDynamics.ActiveReports.GroupFooter GroupFooter1;
		private DataDynamics.ActiveReports.TextBox artxtSumResult;
		private DataDynamics.ActiveReports.TextBox artxtSumCalculated;
		private DataDynamics.ActiveReports.TextBox artxtSumDuration;
		private DataDynamics.ActiveReports.Label arlblSum;
		private DataDynamics.ActiveReports.Line Line5;
		private DataDynamics.ActiveReports.Line Line4;
		private DataDynamics.ActiveReports.PageFooter PageFooter;
		
		public void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptPatientsFromTo));
			this.Detail = new DataDynamics.ActiveReports.Detail();
			this.artxtPatient = new DataDynamics.ActiveReports.TextBox();
			this.artxtEmployee = new DataDynamics.ActiveReports.TextBox();
			this.artxtStartTime = new DataDynamics.ActiveReports.TextBox();
			this.artxtDuration = new DataDynamics.ActiveReports.TextBox();
			this.artxtcalculated = new DataDynamics.ActiveReports.TextBox();
			this.artxtResult = new DataDynamics.ActiveReports.TextBox();
			this.ReportHeader = new DataDynamics.ActiveReports.ReportHeader();
			this.ReportFooter = new DataDynamics.ActiveReports.ReportFooter();
			this.artxtTotalResult = new DataDynamics.ActiveReports.TextBox();
			this.artxtTotalCalculated = new DataDynamics.ActiveReports.TextBox();
			this.artxtTotalDuration = new DataDynamics.ActiveReports.TextBox();
			this.arlblTotal = new DataDynamics.ActiveReports.Label();
			this.Line2 = new DataDynamics.ActiveReports.Line();
			this.Line3 = new DataDynamics.ActiveReports.Line();
			this.PageHeader = new DataDynamics.ActiveReports.PageHeader();
			this.arlblResult = new DataDynamics.ActiveReports.Label();
			this.arlblCalculated = new DataDynamics.ActiveReports.Label();
			this.arlblHeader = new DataDynamics.ActiveReports.Label();
			this.arlblFrom = new DataDynamics.ActiveReports.Label();
			this.arlblTo = new DataDynamics.ActiveReports.Label();
			this.artxtFrom = new DataDynamics.ActiveReports.TextBox();
			this.artxtTo = new DataDynamics.ActiveReports.TextBox();
			this.artxtEmployees = new DataDynamics.ActiveReports.TextBox();
			this.arlblPatient = new DataDynamics.ActiveReports.Label();
			this.arlblDuration = new DataDynamics.ActiveReports.Label();
			this.arlblStartTime = new DataDynamics.ActiveReports.Label();
			this.arlblEmployee = new DataDynamics.ActiveReports.Label();
			this.Line = new DataDynamics.ActiveReports.Line();
			this.PageFooter = new DataDynamics.ActiveReports.PageFooter();
			this.GroupHeader1 = new DataDynamics.ActiveReports.GroupHeader();
			this.artxtDate = new DataDynamics.ActiveReports.TextBox();
			this.Line1 = new DataDynamics.ActiveReports.Line();
			this.GroupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
			this.artxtSumResult = new DataDynamics.ActiveReports.TextBox();
			this.artxtSumCalculated = new DataDynamics.ActiveReports.TextBox();
			this.artxtSumDuration = new DataDynamics.ActiveReports.TextBox();
			this.arlblSum = new DataDynamics.ActiveReports.Label();
			this.Line5 = new DataDynamics.ActiveReports.Line();
			this.Line4 = new DataDynamics.ActiveReports.Line();
			this.lblPatients = new DataDynamics.ActiveReports.Label();
			this.lblVisits = new DataDynamics.ActiveReports.Label();
			((System.ComponentModel.ISupportInitialize)(this.artxtPatient)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtStartTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDuration)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtcalculated)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtResult)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalResult)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalCalculated)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalDuration)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblTotal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblResult)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblCalculated)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblFrom)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblTo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtFrom)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmployees)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDuration)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblStartTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblEmployee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumResult)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumCalculated)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumDuration)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblSum)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatients)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblVisits)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// Detail
			// 
			this.Detail.ColumnSpacing = 0F;
			this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																						 this.artxtPatient,
																						 this.artxtEmployee,
																						 this.artxtStartTime,
																						 this.artxtDuration,
																						 this.artxtcalculated,
																						 this.artxtResult});
			this.Detail.Height = 0.25F;
			this.Detail.Name = "Detail";
			this.Detail.Format += new System.EventHandler(this.Detail_Format);
			// 
			// artxtPatient
			// 
			this.artxtPatient.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtPatient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtPatient.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtPatient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtPatient.Border.RightColor = System.Drawing.Color.Black;
			this.artxtPatient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtPatient.Border.TopColor = System.Drawing.Color.Black;
			this.artxtPatient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtPatient.Height = 0.2F;
			this.artxtPatient.Left = 0F;
			this.artxtPatient.Name = "artxtPatient";
			this.artxtPatient.Style = "ddo-char-set: 0; ";
			this.artxtPatient.Text = null;
			this.artxtPatient.Top = 0.0246063F;
			this.artxtPatient.Width = 1.429134F;
			// 
			// artxtEmployee
			// 
			this.artxtEmployee.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployee.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployee.Border.RightColor = System.Drawing.Color.Black;
			this.artxtEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployee.Border.TopColor = System.Drawing.Color.Black;
			this.artxtEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployee.Height = 0.2F;
			this.artxtEmployee.Left = 1.476378F;
			this.artxtEmployee.Name = "artxtEmployee";
			this.artxtEmployee.Style = "ddo-char-set: 0; ";
			this.artxtEmployee.Text = null;
			this.artxtEmployee.Top = 0.0246063F;
			this.artxtEmployee.Width = 2.214567F;
			// 
			// artxtStartTime
			// 
			this.artxtStartTime.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtStartTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtStartTime.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtStartTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtStartTime.Border.RightColor = System.Drawing.Color.Black;
			this.artxtStartTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtStartTime.Border.TopColor = System.Drawing.Color.Black;
			this.artxtStartTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtStartTime.Height = 0.2F;
			this.artxtStartTime.Left = 3.727855F;
			this.artxtStartTime.Name = "artxtStartTime";
			this.artxtStartTime.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtStartTime.Text = null;
			this.artxtStartTime.Top = 0.0246063F;
			this.artxtStartTime.Width = 0.6653544F;
			// 
			// artxtDuration
			// 
			this.artxtDuration.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDuration.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDuration.Border.RightColor = System.Drawing.Color.Black;
			this.artxtDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDuration.Border.TopColor = System.Drawing.Color.Black;
			this.artxtDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDuration.DataField = "Duration";
			this.artxtDuration.Height = 0.2F;
			this.artxtDuration.Left = 4.459893F;
			this.artxtDuration.Name = "artxtDuration";
			this.artxtDuration.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtDuration.Text = null;
			this.artxtDuration.Top = 0.01845472F;
			this.artxtDuration.Width = 0.8110237F;
			// 
			// artxtcalculated
			// 
			this.artxtcalculated.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtcalculated.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtcalculated.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtcalculated.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtcalculated.Border.RightColor = System.Drawing.Color.Black;
			this.artxtcalculated.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtcalculated.Border.TopColor = System.Drawing.Color.Black;
			this.artxtcalculated.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtcalculated.Height = 0.2F;
			this.artxtcalculated.Left = 5.450294F;
			this.artxtcalculated.Name = "artxtcalculated";
			this.artxtcalculated.OutputFormat = ((string)(resources.GetObject("artxtcalculated.OutputFormat")));
			this.artxtcalculated.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtcalculated.Text = null;
			this.artxtcalculated.Top = 0.0246063F;
			this.artxtcalculated.Width = 0.7362201F;
			// 
			// artxtResult
			// 
			this.artxtResult.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtResult.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtResult.Border.RightColor = System.Drawing.Color.Black;
			this.artxtResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtResult.Border.TopColor = System.Drawing.Color.Black;
			this.artxtResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtResult.Height = 0.2F;
			this.artxtResult.Left = 6.280758F;
			this.artxtResult.Name = "artxtResult";
			this.artxtResult.OutputFormat = ((string)(resources.GetObject("artxtResult.OutputFormat")));
			this.artxtResult.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtResult.Text = null;
			this.artxtResult.Top = 0.0246063F;
			this.artxtResult.Width = 0.7362201F;
			// 
			// ReportHeader
			// 
			this.ReportHeader.Height = 0.25F;
			this.ReportHeader.Name = "ReportHeader";
			// 
			// ReportFooter
			// 
			this.ReportFooter.BackColor = System.Drawing.Color.FromArgb(((System.Byte)(220)), ((System.Byte)(220)), ((System.Byte)(220)));
			this.ReportFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																							   this.artxtTotalResult,
																							   this.artxtTotalCalculated,
																							   this.artxtTotalDuration,
																							   this.arlblTotal,
																							   this.Line2,
																							   this.Line3,
																							   this.lblPatients,
																							   this.lblVisits});
			this.ReportFooter.Height = 0.9375F;
			this.ReportFooter.Name = "ReportFooter";
			this.ReportFooter.Format += new System.EventHandler(this.ReportFooter_Format);
			// 
			// artxtTotalResult
			// 
			this.artxtTotalResult.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtTotalResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalResult.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtTotalResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalResult.Border.RightColor = System.Drawing.Color.Black;
			this.artxtTotalResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalResult.Border.TopColor = System.Drawing.Color.Black;
			this.artxtTotalResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalResult.Height = 0.2F;
			this.artxtTotalResult.Left = 6.280758F;
			this.artxtTotalResult.Name = "artxtTotalResult";
			this.artxtTotalResult.OutputFormat = ((string)(resources.GetObject("artxtTotalResult.OutputFormat")));
			this.artxtTotalResult.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; ";
			this.artxtTotalResult.Text = null;
			this.artxtTotalResult.Top = 0.1230315F;
			this.artxtTotalResult.Width = 0.7362201F;
			// 
			// artxtTotalCalculated
			// 
			this.artxtTotalCalculated.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtTotalCalculated.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalCalculated.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtTotalCalculated.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalCalculated.Border.RightColor = System.Drawing.Color.Black;
			this.artxtTotalCalculated.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalCalculated.Border.TopColor = System.Drawing.Color.Black;
			this.artxtTotalCalculated.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalCalculated.Height = 0.2F;
			this.artxtTotalCalculated.Left = 5.450294F;
			this.artxtTotalCalculated.Name = "artxtTotalCalculated";
			this.artxtTotalCalculated.OutputFormat = ((string)(resources.GetObject("artxtTotalCalculated.OutputFormat")));
			this.artxtTotalCalculated.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; ";
			this.artxtTotalCalculated.Text = null;
			this.artxtTotalCalculated.Top = 0.1230315F;
			this.artxtTotalCalculated.Width = 0.7362201F;
			// 
			// artxtTotalDuration
			// 
			this.artxtTotalDuration.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtTotalDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalDuration.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtTotalDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalDuration.Border.RightColor = System.Drawing.Color.Black;
			this.artxtTotalDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalDuration.Border.TopColor = System.Drawing.Color.Black;
			this.artxtTotalDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTotalDuration.DataField = "Duration";
			this.artxtTotalDuration.Height = 0.2F;
			this.artxtTotalDuration.Left = 4.459893F;
			this.artxtTotalDuration.Name = "artxtTotalDuration";
			this.artxtTotalDuration.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtTotalDuration.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All;
			this.artxtTotalDuration.SummaryType = DataDynamics.ActiveReports.SummaryType.GrandTotal;
			this.artxtTotalDuration.Text = null;
			this.artxtTotalDuration.Top = 0.1230315F;
			this.artxtTotalDuration.Width = 0.8110237F;
			// 
			// arlblTotal
			// 
			this.arlblTotal.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblTotal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTotal.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblTotal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTotal.Border.RightColor = System.Drawing.Color.Black;
			this.arlblTotal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTotal.Border.TopColor = System.Drawing.Color.Black;
			this.arlblTotal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTotal.Height = 0.2F;
			this.arlblTotal.HyperLink = null;
			this.arlblTotal.Left = 3.567914F;
			this.arlblTotal.Name = "arlblTotal";
			this.arlblTotal.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; ";
			this.arlblTotal.Text = "TOTAL:";
			this.arlblTotal.Top = 0.1230315F;
			this.arlblTotal.Width = 0.8031493F;
			// 
			// Line2
			// 
			this.Line2.Border.BottomColor = System.Drawing.Color.Black;
			this.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line2.Border.LeftColor = System.Drawing.Color.Black;
			this.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line2.Border.RightColor = System.Drawing.Color.Black;
			this.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line2.Border.TopColor = System.Drawing.Color.Black;
			this.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line2.Height = 0F;
			this.Line2.Left = 3.567913F;
			this.Line2.LineWeight = 1F;
			this.Line2.Name = "Line2";
			this.Line2.Top = 0.06299213F;
			this.Line2.Width = 3.457184F;
			this.Line2.X1 = 3.567913F;
			this.Line2.X2 = 7.025097F;
			this.Line2.Y1 = 0.06299213F;
			this.Line2.Y2 = 0.06299213F;
			// 
			// Line3
			// 
			this.Line3.Border.BottomColor = System.Drawing.Color.Black;
			this.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line3.Border.LeftColor = System.Drawing.Color.Black;
			this.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line3.Border.RightColor = System.Drawing.Color.Black;
			this.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line3.Border.TopColor = System.Drawing.Color.Black;
			this.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line3.Height = 0F;
			this.Line3.Left = 3.567913F;
			this.Line3.LineWeight = 1F;
			this.Line3.Name = "Line3";
			this.Line3.Top = 0.3198819F;
			this.Line3.Width = 3.451032F;
			this.Line3.X1 = 3.567913F;
			this.Line3.X2 = 7.018945F;
			this.Line3.Y1 = 0.3198819F;
			this.Line3.Y2 = 0.3198819F;
			// 
			// PageHeader
			// 
			this.PageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																						this.arlblResult,
																						this.arlblCalculated,
																						this.arlblHeader,
																						this.arlblFrom,
																						this.arlblTo,
																						this.artxtFrom,
																						this.artxtTo,
																						this.artxtEmployees,
																						this.arlblPatient,
																						this.arlblDuration,
																						this.arlblStartTime,
																						this.arlblEmployee,
																						this.Line});
			this.PageHeader.Height = 1.197222F;
			this.PageHeader.Name = "PageHeader";
			// 
			// arlblResult
			// 
			this.arlblResult.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblResult.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblResult.Border.RightColor = System.Drawing.Color.Black;
			this.arlblResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblResult.Border.TopColor = System.Drawing.Color.Black;
			this.arlblResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblResult.Height = 0.2F;
			this.arlblResult.HyperLink = null;
			this.arlblResult.Left = 6.280758F;
			this.arlblResult.Name = "arlblResult";
			this.arlblResult.Style = "ddo-char-set: 0; text-align: right; ";
			this.arlblResult.Text = "Result";
			this.arlblResult.Top = 0.9842521F;
			this.arlblResult.Width = 0.7362201F;
			// 
			// arlblCalculated
			// 
			this.arlblCalculated.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblCalculated.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblCalculated.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblCalculated.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblCalculated.Border.RightColor = System.Drawing.Color.Black;
			this.arlblCalculated.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblCalculated.Border.TopColor = System.Drawing.Color.Black;
			this.arlblCalculated.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblCalculated.Height = 0.2F;
			this.arlblCalculated.HyperLink = null;
			this.arlblCalculated.Left = 5.450294F;
			this.arlblCalculated.Name = "arlblCalculated";
			this.arlblCalculated.Style = "ddo-char-set: 0; text-align: right; ";
			this.arlblCalculated.Text = "Calculated";
			this.arlblCalculated.Top = 0.9842521F;
			this.arlblCalculated.Width = 0.7381875F;
			// 
			// arlblHeader
			// 
			this.arlblHeader.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblHeader.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblHeader.Border.RightColor = System.Drawing.Color.Black;
			this.arlblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblHeader.Border.TopColor = System.Drawing.Color.Black;
			this.arlblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblHeader.Height = 0.2952756F;
			this.arlblHeader.HyperLink = null;
			this.arlblHeader.Left = -0.01230315F;
			this.arlblHeader.Name = "arlblHeader";
			this.arlblHeader.Style = "ddo-char-set: 0; font-weight: bold; font-size: 15.75pt; ";
			this.arlblHeader.Text = "Scheduler report";
			this.arlblHeader.Top = 0.0246063F;
			this.arlblHeader.Width = 2.058072F;
			// 
			// arlblFrom
			// 
			this.arlblFrom.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblFrom.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblFrom.Border.RightColor = System.Drawing.Color.Black;
			this.arlblFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblFrom.Border.TopColor = System.Drawing.Color.Black;
			this.arlblFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblFrom.Height = 0.2F;
			this.arlblFrom.HyperLink = null;
			this.arlblFrom.Left = 0F;
			this.arlblFrom.Name = "arlblFrom";
			this.arlblFrom.Style = "ddo-char-set: 0; ";
			this.arlblFrom.Text = "Fr o m:";
			this.arlblFrom.Top = 0.3782482F;
			this.arlblFrom.Width = 0.492126F;
			// 
			// arlblTo
			// 
			this.arlblTo.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTo.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTo.Border.RightColor = System.Drawing.Color.Black;
			this.arlblTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTo.Border.TopColor = System.Drawing.Color.Black;
			this.arlblTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblTo.Height = 0.1753937F;
			this.arlblTo.HyperLink = null;
			this.arlblTo.Left = 0F;
			this.arlblTo.Name = "arlblTo";
			this.arlblTo.Style = "ddo-char-set: 0; ";
			this.arlblTo.Text = "T o m:";
			this.arlblTo.Top = 0.6151577F;
			this.arlblTo.Width = 0.492126F;
			// 
			// artxtFrom
			// 
			this.artxtFrom.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtFrom.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtFrom.Border.RightColor = System.Drawing.Color.Black;
			this.artxtFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtFrom.Border.TopColor = System.Drawing.Color.Black;
			this.artxtFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtFrom.Height = 0.2F;
			this.artxtFrom.Left = 0.5659449F;
			this.artxtFrom.Name = "artxtFrom";
			this.artxtFrom.Style = "ddo-char-set: 0; ";
			this.artxtFrom.Text = null;
			this.artxtFrom.Top = 0.3782482F;
			this.artxtFrom.Width = 1.390256F;
			// 
			// artxtTo
			// 
			this.artxtTo.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTo.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTo.Border.RightColor = System.Drawing.Color.Black;
			this.artxtTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTo.Border.TopColor = System.Drawing.Color.Black;
			this.artxtTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtTo.Height = 0.1771653F;
			this.artxtTo.Left = 0.565945F;
			this.artxtTo.Name = "artxtTo";
			this.artxtTo.Style = "ddo-char-set: 0; ";
			this.artxtTo.Text = null;
			this.artxtTo.Top = 0.6133859F;
			this.artxtTo.Width = 1.371801F;
			// 
			// artxtEmployees
			// 
			this.artxtEmployees.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtEmployees.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployees.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtEmployees.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployees.Border.RightColor = System.Drawing.Color.Black;
			this.artxtEmployees.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployees.Border.TopColor = System.Drawing.Color.Black;
			this.artxtEmployees.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtEmployees.Height = 0.4183071F;
			this.artxtEmployees.Left = 2.26378F;
			this.artxtEmployees.Name = "artxtEmployees";
			this.artxtEmployees.Style = "ddo-char-set: 0; font-size: 8.25pt; ";
			this.artxtEmployees.Text = null;
			this.artxtEmployees.Top = 0.3752461F;
			this.artxtEmployees.Width = 3.813976F;
			// 
			// arlblPatient
			// 
			this.arlblPatient.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblPatient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblPatient.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblPatient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblPatient.Border.RightColor = System.Drawing.Color.Black;
			this.arlblPatient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblPatient.Border.TopColor = System.Drawing.Color.Black;
			this.arlblPatient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblPatient.Height = 0.2F;
			this.arlblPatient.HyperLink = null;
			this.arlblPatient.Left = 0F;
			this.arlblPatient.Name = "arlblPatient";
			this.arlblPatient.Style = "ddo-char-set: 0; ";
			this.arlblPatient.Text = "Patient";
			this.arlblPatient.Top = 0.9842521F;
			this.arlblPatient.Width = 1.427165F;
			// 
			// arlblDuration
			// 
			this.arlblDuration.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblDuration.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblDuration.Border.RightColor = System.Drawing.Color.Black;
			this.arlblDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblDuration.Border.TopColor = System.Drawing.Color.Black;
			this.arlblDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblDuration.Height = 0.2F;
			this.arlblDuration.HyperLink = null;
			this.arlblDuration.Left = 4.458907F;
			this.arlblDuration.Name = "arlblDuration";
			this.arlblDuration.Style = "ddo-char-set: 0; text-align: right; ";
			this.arlblDuration.Text = "Length(min)";
			this.arlblDuration.Top = 0.9842521F;
			this.arlblDuration.Width = 0.8120077F;
			// 
			// arlblStartTime
			// 
			this.arlblStartTime.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblStartTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblStartTime.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblStartTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblStartTime.Border.RightColor = System.Drawing.Color.Black;
			this.arlblStartTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblStartTime.Border.TopColor = System.Drawing.Color.Black;
			this.arlblStartTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblStartTime.Height = 0.2F;
			this.arlblStartTime.HyperLink = null;
			this.arlblStartTime.Left = 3.727855F;
			this.arlblStartTime.Name = "arlblStartTime";
			this.arlblStartTime.Style = "ddo-char-set: 0; text-align: right; ";
			this.arlblStartTime.Text = "Start time";
			this.arlblStartTime.Top = 0.9842521F;
			this.arlblStartTime.Width = 0.6643701F;
			// 
			// arlblEmployee
			// 
			this.arlblEmployee.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblEmployee.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblEmployee.Border.RightColor = System.Drawing.Color.Black;
			this.arlblEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblEmployee.Border.TopColor = System.Drawing.Color.Black;
			this.arlblEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblEmployee.Height = 0.2F;
			this.arlblEmployee.HyperLink = null;
			this.arlblEmployee.Left = 1.476378F;
			this.arlblEmployee.Name = "arlblEmployee";
			this.arlblEmployee.Style = "ddo-char-set: 0; ";
			this.arlblEmployee.Text = "Employee";
			this.arlblEmployee.Top = 0.9842521F;
			this.arlblEmployee.Width = 2.214567F;
			// 
			// Line
			// 
			this.Line.Border.BottomColor = System.Drawing.Color.Black;
			this.Line.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line.Border.LeftColor = System.Drawing.Color.Black;
			this.Line.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line.Border.RightColor = System.Drawing.Color.Black;
			this.Line.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line.Border.TopColor = System.Drawing.Color.Black;
			this.Line.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line.Height = 0F;
			this.Line.Left = 0F;
			this.Line.LineWeight = 1F;
			this.Line.Name = "Line";
			this.Line.Top = 1.181102F;
			this.Line.Width = 7.047243F;
			this.Line.X1 = 7.047243F;
			this.Line.X2 = 0F;
			this.Line.Y1 = 1.181102F;
			this.Line.Y2 = 1.181102F;
			// 
			// PageFooter
			// 
			this.PageFooter.Height = 0.01041667F;
			this.PageFooter.Name = "PageFooter";
			// 
			// GroupHeader1
			// 
			this.GroupHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																							   this.artxtDate,
																							   this.Line1});
			this.GroupHeader1.DataField = "=start.ToShortDateString()";
			this.GroupHeader1.Height = 0.2388889F;
			this.GroupHeader1.Name = "GroupHeader1";
			this.GroupHeader1.Format += new System.EventHandler(this.GroupHeader1_Format);
			// 
			// artxtDate
			// 
			this.artxtDate.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDate.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDate.Border.RightColor = System.Drawing.Color.Black;
			this.artxtDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDate.Border.TopColor = System.Drawing.Color.Black;
			this.artxtDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtDate.Height = 0.2246063F;
			this.artxtDate.Left = 0F;
			this.artxtDate.Name = "artxtDate";
			this.artxtDate.Style = "ddo-char-set: 0; font-weight: bold; background-color: Gainsboro; ";
			this.artxtDate.Text = null;
			this.artxtDate.Top = 0F;
			this.artxtDate.Width = 7.047243F;
			// 
			// Line1
			// 
			this.Line1.Border.BottomColor = System.Drawing.Color.Black;
			this.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line1.Border.LeftColor = System.Drawing.Color.Black;
			this.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line1.Border.RightColor = System.Drawing.Color.Black;
			this.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line1.Border.TopColor = System.Drawing.Color.Black;
			this.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line1.Height = 0F;
			this.Line1.Left = 0F;
			this.Line1.LineWeight = 1F;
			this.Line1.Name = "Line1";
			this.Line1.Top = 0.2214567F;
			this.Line1.Width = 7.047243F;
			this.Line1.X1 = 0F;
			this.Line1.X2 = 7.047243F;
			this.Line1.Y1 = 0.2214567F;
			this.Line1.Y2 = 0.2214567F;
			// 
			// GroupFooter1
			// 
			this.GroupFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																							   this.artxtSumResult,
																							   this.artxtSumCalculated,
																							   this.artxtSumDuration,
																							   this.arlblSum,
																							   this.Line5,
																							   this.Line4});
			this.GroupFooter1.Height = 0.5104167F;
			this.GroupFooter1.Name = "GroupFooter1";
			this.GroupFooter1.Format += new System.EventHandler(this.GroupFooter1_Format);
			// 
			// artxtSumResult
			// 
			this.artxtSumResult.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtSumResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumResult.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtSumResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumResult.Border.RightColor = System.Drawing.Color.Black;
			this.artxtSumResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumResult.Border.TopColor = System.Drawing.Color.Black;
			this.artxtSumResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumResult.Height = 0.2F;
			this.artxtSumResult.Left = 6.280758F;
			this.artxtSumResult.Name = "artxtSumResult";
			this.artxtSumResult.OutputFormat = ((string)(resources.GetObject("artxtSumResult.OutputFormat")));
			this.artxtSumResult.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtSumResult.Text = null;
			this.artxtSumResult.Top = 0.2276083F;
			this.artxtSumResult.Width = 0.7362201F;
			// 
			// artxtSumCalculated
			// 
			this.artxtSumCalculated.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtSumCalculated.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumCalculated.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtSumCalculated.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumCalculated.Border.RightColor = System.Drawing.Color.Black;
			this.artxtSumCalculated.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumCalculated.Border.TopColor = System.Drawing.Color.Black;
			this.artxtSumCalculated.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumCalculated.DistinctField = "=this.artxtCalculated.Text";
			this.artxtSumCalculated.Height = 0.2F;
			this.artxtSumCalculated.Left = 5.450294F;
			this.artxtSumCalculated.Name = "artxtSumCalculated";
			this.artxtSumCalculated.OutputFormat = ((string)(resources.GetObject("artxtSumCalculated.OutputFormat")));
			this.artxtSumCalculated.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtSumCalculated.SummaryGroup = "GroupHeader1";
			this.artxtSumCalculated.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.Group;
			this.artxtSumCalculated.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal;
			this.artxtSumCalculated.Text = null;
			this.artxtSumCalculated.Top = 0.2276083F;
			this.artxtSumCalculated.Width = 0.7362201F;
			// 
			// artxtSumDuration
			// 
			this.artxtSumDuration.Border.BottomColor = System.Drawing.Color.Black;
			this.artxtSumDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumDuration.Border.LeftColor = System.Drawing.Color.Black;
			this.artxtSumDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumDuration.Border.RightColor = System.Drawing.Color.Black;
			this.artxtSumDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumDuration.Border.TopColor = System.Drawing.Color.Black;
			this.artxtSumDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.artxtSumDuration.DataField = "Duration";
			this.artxtSumDuration.Height = 0.2F;
			this.artxtSumDuration.Left = 4.453741F;
			this.artxtSumDuration.Name = "artxtSumDuration";
			this.artxtSumDuration.Style = "ddo-char-set: 0; text-align: right; ";
			this.artxtSumDuration.SummaryGroup = "GroupHeader1";
			this.artxtSumDuration.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal;
			this.artxtSumDuration.Text = null;
			this.artxtSumDuration.Top = 0.2214567F;
			this.artxtSumDuration.Width = 0.8110237F;
			// 
			// arlblSum
			// 
			this.arlblSum.Border.BottomColor = System.Drawing.Color.Black;
			this.arlblSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblSum.Border.LeftColor = System.Drawing.Color.Black;
			this.arlblSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblSum.Border.RightColor = System.Drawing.Color.Black;
			this.arlblSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblSum.Border.TopColor = System.Drawing.Color.Black;
			this.arlblSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.arlblSum.Height = 0.2F;
			this.arlblSum.HyperLink = null;
			this.arlblSum.Left = 3.567913F;
			this.arlblSum.Name = "arlblSum";
			this.arlblSum.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; ";
			this.arlblSum.Text = "SUM:";
			this.arlblSum.Top = 0.2214567F;
			this.arlblSum.Width = 0.80315F;
			// 
			// Line5
			// 
			this.Line5.Border.BottomColor = System.Drawing.Color.Black;
			this.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line5.Border.LeftColor = System.Drawing.Color.Black;
			this.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line5.Border.RightColor = System.Drawing.Color.Black;
			this.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line5.Border.TopColor = System.Drawing.Color.Black;
			this.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line5.Height = 0F;
			this.Line5.Left = 3.567913F;
			this.Line5.LineWeight = 1F;
			this.Line5.Name = "Line5";
			this.Line5.Top = 0.4183071F;
			this.Line5.Width = 3.46949F;
			this.Line5.X1 = 3.567913F;
			this.Line5.X2 = 7.037403F;
			this.Line5.Y1 = 0.4183071F;
			this.Line5.Y2 = 0.4183071F;
			// 
			// Line4
			// 
			this.Line4.Border.BottomColor = System.Drawing.Color.Black;
			this.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line4.Border.LeftColor = System.Drawing.Color.Black;
			this.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line4.Border.RightColor = System.Drawing.Color.Black;
			this.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line4.Border.TopColor = System.Drawing.Color.Black;
			this.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.Line4.Height = 0F;
			this.Line4.Left = 3.567913F;
			this.Line4.LineWeight = 1F;
			this.Line4.Name = "Line4";
			this.Line4.Top = 0.1889764F;
			this.Line4.Width = 3.463337F;
			this.Line4.X1 = 3.567913F;
			this.Line4.X2 = 7.03125F;
			this.Line4.Y1 = 0.1889764F;
			this.Line4.Y2 = 0.1889764F;
			// 
			// lblPatients
			// 
			this.lblPatients.Border.BottomColor = System.Drawing.Color.Black;
			this.lblPatients.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblPatients.Border.LeftColor = System.Drawing.Color.Black;
			this.lblPatients.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblPatients.Border.RightColor = System.Drawing.Color.Black;
			this.lblPatients.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblPatients.Border.TopColor = System.Drawing.Color.Black;
			this.lblPatients.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblPatients.Height = 0.188F;
			this.lblPatients.HyperLink = null;
			this.lblPatients.Left = 0F;
			this.lblPatients.Name = "lblPatients";
			this.lblPatients.Style = "font-weight: bold; ";
			this.lblPatients.Text = "Patients:";
			this.lblPatients.Top = 0.123F;
			this.lblPatients.Width = 2.625F;
			// 
			// lblVisits
			// 
			this.lblVisits.Border.BottomColor = System.Drawing.Color.Black;
			this.lblVisits.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblVisits.Border.LeftColor = System.Drawing.Color.Black;
			this.lblVisits.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblVisits.Border.RightColor = System.Drawing.Color.Black;
			this.lblVisits.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblVisits.Border.TopColor = System.Drawing.Color.Black;
			this.lblVisits.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
			this.lblVisits.Height = 0.188F;
			this.lblVisits.HyperLink = null;
			this.lblVisits.Left = 0F;
			this.lblVisits.Name = "lblVisits";
			this.lblVisits.Style = "font-weight: bold; ";
			this.lblVisits.Text = "Visits:";
			this.lblVisits.Top = 0.438F;
			this.lblVisits.Width = 2.625F;
			// 
			// rptPatientsFromTo
			//
			this.MasterReport = false;
			this.PageSettings.Margins.Bottom = 0.07847222F;
			this.PageSettings.Margins.Left = 0.5277778F;
			this.PageSettings.Margins.Right = 0.4097222F;
			this.PageSettings.Margins.Top = 0.4097222F;
			this.PageSettings.PaperHeight = 11.69F;
			this.PageSettings.PaperWidth = 8.27F;
			this.PrintWidth = 7.06693F;
			this.Sections.Add(this.ReportHeader);
			this.Sections.Add(this.PageHeader);
			this.Sections.Add(this.GroupHeader1);
			this.Sections.Add(this.Detail);
			this.Sections.Add(this.GroupFooter1);
			this.Sections.Add(this.PageFooter);
			this.Sections.Add(this.ReportFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; " +
				"font-size: 10pt; color: Black; ", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: " +
				"italic; ", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
			this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptPatientsFromTo_FetchData);
			((System.ComponentModel.ISupportInitialize)(this.artxtPatient)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtStartTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDuration)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtcalculated)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtResult)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalResult)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalCalculated)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTotalDuration)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblTotal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblResult)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblCalculated)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblFrom)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblTo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtFrom)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtTo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmployees)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDuration)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblStartTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblEmployee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumResult)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumCalculated)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtSumDuration)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblSum)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatients)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblVisits)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		
		#endregion

		/// <summary>
		/// Adds up column across rows with double.Parse on each value's text, which is culture
		/// dependent and throws on an empty or DBNull value. It also adds the total to
		/// _calculatedGroupSum when column is "amount" in any case, otherwise to _resultGroupSum.
		/// For amounts 100 and 50.5 it returns 150.5 and the group sum grows by 150.5; with no rows
		/// it returns 0.
		/// </summary>
		private double calculateRowsValue(ref System.Data.DataRow[] rows, string column)
		{
			double Value = 0;
			
			for (int i = 0; i < rows.Length; i++)
			{
				Value = Value + double.Parse(rows[i][column].ToString());
			}
			
			if (column.ToLower() == "amount")
				_calculatedGroupSum += Value;
			else
				_resultGroupSum += Value;
			
			return Value;
		}
		
		#region Private functions
		/// <summary>
		/// Lists each employee as "EmployeeNo DisplayedName" on its own line, each line ending in a
		/// newline. An entry is skipped when its text already occurs anywhere in the built string.
		/// An empty table gives an empty string.
		/// </summary>
		private string getEmployeesText()
		{
			System.Data.DataTable temp = ((System.Data.DataSet)this.DataSource).Tables["Employee"];
			string Employees = "";
			string Temp = "";
			for (int i=0;i<temp.Rows.Count;i++)
			{
				Temp = temp.Rows[i]["EmployeeNo"] + " " + temp.Rows[i]["DisplayedName"];
				if (Employees.IndexOf(Temp) < 0)
				{
					Employees += Temp + "\n";
				}
			}

			return Employees;

		}

		/// <summary>
		/// Hides the amount columns, the group footer and the total label, duration and rules. It
		/// moves the start time and duration columns right by 1.0 layout unit to fill the freed
		/// space. The footer total amount boxes stay visible but get no text, because
		/// ReportFooter_Format only fills them when economy is shown.
		/// </summary>
		private void hideEconomy()
		{
			this.arlblCalculated.Visible = false;
			this.artxtcalculated.Visible = false;

			this.arlblResult.Visible = false;
			this.artxtResult.Visible = false;

			this.GroupFooter1.Visible = false;

			this.arlblTotal.Visible = false;
			this.artxtTotalDuration.Visible = false;

			this.Line2.Visible = false;
			this.Line3.Visible = false;

			this.arlblDuration.Left += 1;
			this.artxtDuration.Left += 1;

			this.arlblStartTime.Left += 1;
			this.artxtStartTime.Left += 1;
		}

		#endregion
		#region Translate
		/// <summary>
		/// lblPatients and lblVisits are not set here because their texts need the final counts;
		/// ReportFooter_Format sets them.
		/// </summary>
		private void Translate()
		{
			this.arlblHeader.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblHeader_Text;
			this.arlblFrom.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblFrom_Text;
			this.arlblTo.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblTo_Text;
			this.arlblPatient.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblPatient_Text;
			this.arlblEmployee.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblEmployee_Text;
			this.arlblStartTime.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblStartTime_Text;
			this.arlblDuration.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblDuration_Text;
			this.arlblCalculated.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblCalculated_Text;
			this.arlblResult.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblResult_Text;
			this.arlblSum.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblSum_Text;
			this.arlblTotal.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_arlblTotal_Text;
		}
		#endregion

		#region Events
		private void rptPatientsFromTo_FetchData(object sender, DataDynamics.ActiveReports.ActiveReport.FetchEventArgs eArgs)
		{
			// Stops early when there is no data source or no bookings, leaving _date and
			// _startTime unchanged.
			if (this.DataSource == null)
				return;
			
			if (((System.Data.DataSet)this.DataSource).Tables["Booking"].Rows.Count < 1)
				return;

			// Start goes through ToString and DateTime.Parse, so both conversions use the current
			// culture.
			this._date = DateTime.Parse(this.Fields["Start"].Value.ToString()).ToShortDateString();
			this._startTime = DateTime.Parse(this.Fields["Start"].Value.ToString()).ToShortTimeString();
		}

		private void Detail_Format(object sender, System.EventArgs eArgs)
		{
			this.artxtStartTime.Text = this._startTime;

			System.Data.DataRow row = null;
			System.Data.DataRow[] rows = null;
            System.Data.DataRow[] employeerows = null;
            System.Data.DataRow[] treatmentrows = null;

			// When _cnt has passed the last Booking row, the controls keep the previous row's
			// text, but the counter and shading still advance.
			if (((System.Data.DataSet)this.DataSource).Tables["Booking"].Rows.Count > _cnt)
			{
				row = ((System.Data.DataSet)this.DataSource).Tables["Booking"].Rows[_cnt];
				rows = row.GetChildRows("Patient");
				employeerows = row.GetChildRows("Employee");
				 
				if (rows.Length != 0)
				{
					this.artxtPatient.Text = rows[0]["DisplayedName"].ToString();
					this._bookings++;

					// We add the unique patient to _actorIDs arraylist
					if (!this._actorIDs.Contains(rows[0]["ActorID"]))
					{
						this._actorIDs.Add(rows[0]["ActorID"]);
					}
				}
				else
				{
					// A booking without a patient shows its category name in the patient column.
					this.artxtPatient.Text = row["BookingCategoryName"].ToString();
				}

				if (employeerows.Length != 0)
				{
					this.artxtEmployee.Text = employeerows[0]["DisplayedName"].ToString();
				}
				else
				{
					this.artxtEmployee.Text = "";
				}

                treatmentrows = row.GetChildRows("lnkBookingTreatment");
				// Only "Amount" is ever summed, so _resultGroupSum is never fed and the result
				// sums and totals print 0.00.
				this.artxtcalculated.Text = calculateRowsValue(ref treatmentrows, "Amount").ToString();
				this.artxtResult.Text = "0";
				
			}
			_cnt ++;

			if (_alternate)
			{
				this.Detail.BackColor = System.Drawing.Color.WhiteSmoke;
				_alternate = false;
			}
			else
			{
				this.Detail.BackColor = System.Drawing.Color.Transparent;
				_alternate = true;
			}
		}

		private void GroupHeader1_Format(object sender, System.EventArgs eArgs)
		{
			// _date holds the Start of the record just fetched, which is the first record of the
			// new group.
			this.artxtDate.Text = this._date;
		}

		/// <summary>
		/// Moves the group sums into the report totals and clears them, so each date group starts
		/// from zero. For example, groups of 150.5 and 20 give a total of 170.5. Nothing is added
		/// when economy is hidden.
		/// </summary>
		private void GroupFooter1_Format(object sender, System.EventArgs eArgs)
		{
			if (_showEconomy)
			{
				this.artxtSumResult.Text = this._resultGroupSum.ToString("0.00");
				this.artxtSumCalculated.Text = this._calculatedGroupSum.ToString("0.00");
				this._resultTotalSum += this._resultGroupSum;
				this._calculatedTotalSum += this._calculatedGroupSum;
				this._resultGroupSum = 0;
				this._calculatedGroupSum = 0;
			}
		}

		private void ReportFooter_Format(object sender, System.EventArgs eArgs)
		{
			if (_showEconomy)
			{
				this.artxtTotalCalculated.Text = this._calculatedTotalSum.ToString("0.00");
				this.artxtTotalResult.Text = this._resultTotalSum.ToString("0.00");
			}                                           
			// The resource templates receive the number of distinct patients and the number of
			// bookings that had a patient.
			this.lblPatients.Text = string.Format(OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_lblPatients, this._actorIDs.Count);
			this.lblVisits.Text = string.Format(OPUS.UI.Scheduler.Properties.Resources.rptPatientsFromTo_lblVisits, this._bookings);
		}
		#endregion
	}
}
