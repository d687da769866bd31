// The designer part (InitializeComponent: the controls the fields of .Designer.cs name, wired to the handlers that
// frmWaitingListStatistics.cs and .Calculations.cs hold) and the members those pieces call: the three selections (per provider and month, the list of moved
// bookings with its age groups, the chart of the months), their tables and the small helpers.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinChart;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class frmWaitingListStatistics
    {
        private void InitializeComponent()
        {
            this.groupBox1 = new OpusGroupBox();
            this.optProvider = new OpusRadioButton();
            this.optBusiness = new OpusRadioButton();
            this.cboBusiness = new OpusComboBox();
            this.cboEmployee = new OpusComboBox();
            this.grpDates = new GroupBox();
            this.rdoPeriod = new OpusRadioButton();
            this.rdoYear = new OpusRadioButton();
            this.dtmPeriodFrom = new OpusDateTimePicker();
            this.lblPeriodTo = new OpusLabel();
            this.dtmPeriodTo = new OpusDateTimePicker();
            this.cboYear = new OpusComboBox();
            this.panel1 = new OpusPanel();
            this.chkBirthdate = new OpusCheckBox();
            this.dtmBirthdateFrom = new OpusDateTimePicker();
            this.lblBirthdateTo = new OpusLabel();
            this.dtmBirthdateTo = new OpusDateTimePicker();
            this.chkAbsentee = new OpusCheckBox();
            this.chkCanceled = new OpusCheckBox();
            this.grpHealthGroup = new OpusGroupBox();
            this.rdoLibrettoAllAges = new OpusRadioButton();
            this.rdoToothHgroup0 = new OpusRadioButton();
            this.rdoToothHgroup1 = new OpusRadioButton();
            this.rdoToothHgroup2 = new OpusRadioButton();
            this.rdoToothHgroup3 = new OpusRadioButton();
            this.rdoOtherAge = new OpusRadioButton();
            this.txtAge = new OpusTextBox();
            this.rdoClass = new OpusRadioButton();
            this.txtClass = new OpusTextBox();
            this.rdoToothHgroup = new OpusRadioButton();
            this.cmbToothHgroups = new OpusComboBox();
            this.cmdChoose = new OpusButton();
            this.cmdClose = new OpusButton();
            this.btnExcel = new OpusButton();
            this.btnPrint = new OpusButton();
            this.btnSelection1 = new OpusButton();
            this.btnSelection2 = new OpusButton();
            this.btnSelection3 = new OpusButton();
            this.panelSelection1 = new OpusPanel();
            this.uGridSelection1 = new UltraGrid();
            this.uGridSelection1b = new UltraGrid();
            this.panelSelection2 = new OpusPanel();
            this.uGridSelection2 = new UltraGrid();
            this.uGridSelection2b = new UltraGrid();
            this.lblAverage = new Label();
            this.panelSelection3 = new OpusPanel();
            this.uChartSelection3 = new UltraChart();
            this.uChartSelection3b = new UltraChart();
            this.SuspendLayout();

            // The choices: business or provider, the period or a year, birth dates, the list types, the age groups.
            this.groupBox1.SetBounds(8, 4, 260, 96);
            this.optBusiness.SetBounds(8, 16, 110, 20);
            this.optBusiness.Name = "optBusiness";
            this.optBusiness.Checked = true;
            this.optBusiness.CheckedChanged += new EventHandler(this.optBusiness_CheckedChanged);
            this.optProvider.SetBounds(130, 16, 110, 20);
            this.optProvider.Name = "optProvider";
            this.optProvider.CheckedChanged += new EventHandler(this.optBusiness_CheckedChanged);
            this.cboBusiness.SetBounds(8, 40, 240, 21);
            this.cboBusiness.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboBusiness.SelectedIndexChanged += new EventHandler(this.cboBusiness_SelectedIndexChanged);
            this.cboEmployee.SetBounds(8, 66, 240, 21);
            this.cboEmployee.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboEmployee.Visible = false;
            this.groupBox1.Controls.AddRange(new Control[] { this.optBusiness, this.optProvider, this.cboBusiness, this.cboEmployee });

            this.grpDates.SetBounds(276, 4, 250, 96);
            this.rdoPeriod.SetBounds(8, 16, 90, 20);
            this.rdoPeriod.Checked = true;
            this.dtmPeriodFrom.SetBounds(100, 16, 120, 20);
            this.lblPeriodTo.SetBounds(8, 42, 90, 20);
            this.dtmPeriodTo.SetBounds(100, 42, 120, 20);
            this.rdoYear.SetBounds(8, 68, 90, 20);
            this.cboYear.SetBounds(100, 68, 120, 21);
            this.cboYear.DropDownStyle = ComboBoxStyle.DropDownList;
            this.grpDates.Controls.AddRange(new Control[] { this.rdoPeriod, this.dtmPeriodFrom, this.lblPeriodTo, this.dtmPeriodTo, this.rdoYear, this.cboYear });

            this.panel1.SetBounds(534, 4, 250, 96);
            this.chkBirthdate.SetBounds(4, 4, 110, 20);
            this.dtmBirthdateFrom.SetBounds(118, 4, 120, 20);
            this.lblBirthdateTo.SetBounds(4, 28, 110, 20);
            this.dtmBirthdateTo.SetBounds(118, 28, 120, 20);
            this.chkAbsentee.SetBounds(4, 52, 120, 20);
            this.chkCanceled.SetBounds(4, 72, 120, 20);
            this.panel1.Controls.AddRange(new Control[] { this.chkBirthdate, this.dtmBirthdateFrom, this.lblBirthdateTo, this.dtmBirthdateTo, this.chkAbsentee, this.chkCanceled });

            // Shown only where the program is Elderix (the form's Load).
            this.grpHealthGroup.SetBounds(792, 4, 300, 96);
            this.grpHealthGroup.Visible = false;
            this.rdoLibrettoAllAges.SetBounds(8, 14, 90, 18);
            this.rdoLibrettoAllAges.Checked = true;
            this.rdoToothHgroup0.SetBounds(8, 32, 45, 18);
            this.rdoToothHgroup0.Visible = false;
            this.rdoToothHgroup1.SetBounds(56, 32, 45, 18);
            this.rdoToothHgroup2.SetBounds(104, 32, 45, 18);
            this.rdoToothHgroup3.SetBounds(152, 32, 45, 18);
            this.rdoOtherAge.SetBounds(8, 52, 90, 18);
            this.txtAge.SetBounds(100, 52, 40, 18);
            this.rdoClass.SetBounds(150, 52, 70, 18);
            this.txtClass.SetBounds(222, 52, 60, 18);
            this.rdoToothHgroup.SetBounds(8, 72, 90, 18);
            this.cmbToothHgroups.SetBounds(100, 72, 60, 21);
            this.cmbToothHgroups.DropDownStyle = ComboBoxStyle.DropDownList;
            this.grpHealthGroup.Controls.AddRange(new Control[] { this.rdoLibrettoAllAges, this.rdoToothHgroup0, this.rdoToothHgroup1, this.rdoToothHgroup2,
                this.rdoToothHgroup3, this.rdoOtherAge, this.txtAge, this.rdoClass, this.txtClass, this.rdoToothHgroup, this.cmbToothHgroups });

            // The buttons: run the statistics, the three selections, close.
            this.cmdChoose.SetBounds(8, 106, 90, 24);
            this.cmdChoose.Click += new EventHandler(this.cmdChoose_Click);
            this.btnSelection1.SetBounds(110, 106, 120, 24);
            this.btnSelection1.Click += new EventHandler(this.btnSelection1_Click);
            this.btnSelection2.SetBounds(234, 106, 120, 24);
            this.btnSelection2.Click += new EventHandler(this.btnSelection2_Click);
            this.btnSelection3.SetBounds(358, 106, 120, 24);
            this.btnSelection3.Click += new EventHandler(this.btnSelection3_Click);
            this.btnExcel.SetBounds(490, 106, 80, 24);
            this.btnPrint.SetBounds(574, 106, 80, 24);
            this.cmdClose.SetBounds(658, 106, 80, 24);
            this.cmdClose.Click += new EventHandler(this.cmdClose_Click);

            // Selection 1: bookings and time per provider and month, the months' totals below.
            this.panelSelection1.SetBounds(8, 136, 1084, 420);
            this.panelSelection1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.uGridSelection1.Dock = DockStyle.Fill;
            this.uGridSelection1.InitializeLayout += new InitializeLayoutEventHandler(this.uGridSelection1_InitializeLayout);
            this.uGridSelection1.BeforeCellActivate += new CancelableCellEventHandler(this.uGridSelection1_BeforeCellActivate);
            this.uGridSelection1.Resize += new EventHandler(this.uGridSelection1_Resize);
            this.uGridSelection1b.Dock = DockStyle.Bottom;
            this.uGridSelection1b.Height = 60;
            this.uGridSelection1b.InitializeLayout += new InitializeLayoutEventHandler(this.uGridSelection1b_InitializeLayout);
            this.uGridSelection1b.Resize += new EventHandler(this.uGridSelection1b_Resize);
            this.panelSelection1.Controls.AddRange(new Control[] { this.uGridSelection1, this.uGridSelection1b });

            // Selection 2: the moved bookings one by one, their count and time by age below, the average notice.
            this.panelSelection2.Bounds = this.panelSelection1.Bounds;
            this.panelSelection2.Anchor = this.panelSelection1.Anchor;
            this.uGridSelection2.Dock = DockStyle.Fill;
            this.uGridSelection2.InitializeLayout += new InitializeLayoutEventHandler(this.uGridSelection2_InitializeLayout);
            this.uGridSelection2.BeforeCellActivate += new CancelableCellEventHandler(this.uGridSelection2_BeforeCellActivate);
            this.uGridSelection2.Resize += new EventHandler(this.uGridSelection2_Resize);
            this.uGridSelection2b.Dock = DockStyle.Bottom;
            this.uGridSelection2b.Height = 60;
            this.uGridSelection2b.InitializeLayout += new InitializeLayoutEventHandler(this.uGridSelection2b_InitializeLayout);
            this.uGridSelection2b.Resize += new EventHandler(this.uGridSelection2b_Resize);
            this.lblAverage.Dock = DockStyle.Bottom;
            this.lblAverage.Height = 20;
            this.panelSelection2.Controls.AddRange(new Control[] { this.uGridSelection2, this.uGridSelection2b, this.lblAverage });

            // Selection 3: the months in two charts (bookings, hours).
            this.panelSelection3.Bounds = this.panelSelection1.Bounds;
            this.panelSelection3.Anchor = this.panelSelection1.Anchor;
            this.uChartSelection3.Dock = DockStyle.Fill;
            this.uChartSelection3b.Dock = DockStyle.Bottom;
            this.uChartSelection3b.Height = 200;
            this.panelSelection3.Controls.AddRange(new Control[] { this.uChartSelection3, this.uChartSelection3b });

            this.ClientSize = new Size(1100, 564);
            this.Controls.AddRange(new Control[] { this.groupBox1, this.grpDates, this.panel1, this.grpHealthGroup, this.cmdChoose, this.btnSelection1,
                this.btnSelection2, this.btnSelection3, this.btnExcel, this.btnPrint, this.cmdClose, this.panelSelection1, this.panelSelection2, this.panelSelection3 });
            this.Name = "frmWaitingListStatistics";
            this.Load += new EventHandler(this.frmWaitingListStatistics_Load);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Each label comes from a resource string. chkCanceled uses the same resource as the
        /// cancelled status in getTypeText, so the checkbox and the list's Type column read alike.
        /// </summary>
        public override void Translate()
        {
            this.Text = Properties.Resources.frmWaitingListStatistics_Text;
            this.chkBirthdate.Text = Properties.Resources.frmWaitingListStatistics_chkBirthdate_Text;
            this.chkAbsentee.Text = Properties.Resources.frmWaitingListStatistics_chkAbsentee_Text;
            this.chkCanceled.Text = Properties.Resources.frmWaitingListStatistics_chkCancelled_Text;
            this.rdoPeriod.Text = Properties.Resources.frmWaitingListStatistics_optPeriod_Text;
            this.btnSelection1.Text = Properties.Resources.frmWaitingListStatistics_Selection1;
            this.btnSelection2.Text = Properties.Resources.frmWaitingListStatistics_Selection2;
            this.btnSelection3.Text = Properties.Resources.frmWaitingListStatistics_Selection3;
            this.rdoLibrettoAllAges.Text = Properties.Resources.frmWaitingListStatistics_ToothHealthGroupAllAges;
            this.rdoOtherAge.Text = Properties.Resources.frmWaitingListStatistics_ToothHealthGroupOtherAge;
            this.rdoClass.Text = Properties.Resources.frmWaitingListStatistics_ToothHealthGroupClass;
            this.rdoToothHgroup.Text = Properties.Resources.frmWaitingListStatistics_ToothHealthGroupGroup;
            this.grpHealthGroup.Text = Properties.Resources.frmWaitingListStatistics_ToothHealthGroupAge;
        }

        // The report of moved and missed bookings: the right to see the waiting-list report.
        private void SetPermissions()
        {
            permissionProvider.SetEntity(this.cmdChoose, Entity.Reports_WaitingList);
            permissionProvider.SetPermission(this.cmdChoose, Permission.Read);
        }

        // Shows the panel of selection 1, 2 or 3 (the three buttons) and hides the others.
        private void chooseSelection(int selection)
        {
            // Each panel compares against its own number, so any value other than 1, 2 or 3 hides
            // all three panels.
            this.panelSelection1.Visible = selection == 1;
            this.panelSelection2.Visible = selection == 2;
            this.panelSelection3.Visible = selection == 3;
        }

        // A window opened maximized fits the grids' columns to its size.
        private void frm_Maximize()
        {
            // Fits all four grids' columns whether or not their panel is visible, so switching
            // selection later shows fitted columns.
            uGridSelection1_ColResize();
            uGridSelection1b_ColResize();
            ugGridSelection2_ColResize();
            ugGridSelection2b_ColResize();
        }

        // A printed grid carries the form's title.
        private void UltraGridSelection_InitializePrintPreview(object sender, CancelablePrintPreviewEventArgs e)
        {
            // Uses only the event args and the form's Text, not sender, so one handler can serve
            // any grid's print preview.
            e.DefaultLogicalPageLayoutInfo.PageHeader = this.Text;
        }

        // Minutes as hours and minutes, h:mm (a month's or a provider's booked time).
        private string formatTime(int minutes)
        {
            // Integer division and remainder split the minutes: 135 gives "2:15" and 605 gives
            // "10:05". Hours are not padded, but minutes always show two digits.
            return (minutes / 60).ToString() + ":" + (minutes % 60).ToString("00");
        }

        /// <summary>
        /// Zeroes the elements in place and keeps the array's length, so counters can be reused
        /// between runs; a null array throws.
        /// </summary>
        private void resetArray(ref int[] values)
        {
            for (int i = 0; i < values.Length; i++)
                values[i] = 0;
        }

        // The status of a booking in the list: missed (2) or cancelled (3), the two kinds the statistics asks for.
        private string getTypeText(short status)
        {
            // Any status other than absentee or cancelled gives an empty Type text.
            if (status == (short)eBookingStatus.Absentee)
                return Properties.Resources.frmWaitingListStatistics_chkAbsentee_Text;
            if (status == (short)eBookingStatus.Cancelled)
                return Properties.Resources.frmWaitingListStatistics_chkCancelled_Text;
            return "";
        }

        // The upper age of the D3 group, as 022's Patient and StatisticsFetcher give it: 26 before 2025, then 28.
        private short GetMaxAgeD3()
        {
            // Reads the clock's current year, not the period chosen on the form, so the same
            // selection can give a different bound depending on when it runs.
            return (short)(DateTime.Now.Year < 2025 ? 26 : 28);
        }

        private DataTable getTable2()
        {
            // Date, DateCanceled and Time are text columns, so they hold values already formatted
            // and are compared as text. BirthDate and Duration keep their types.
            DataTable tb = new DataTable();
            tb.Columns.Add("Type", typeof(string));
            tb.Columns.Add("BirthDate", typeof(DateTime));
            tb.Columns.Add("PersonalNo", typeof(string));
            tb.Columns.Add("Name", typeof(string));
            tb.Columns.Add("Provider", typeof(string));
            tb.Columns.Add("User", typeof(string));
            tb.Columns.Add("Date", typeof(string));
            tb.Columns.Add("Duration", typeof(int));
            tb.Columns.Add("DateCanceled", typeof(string));
            tb.Columns.Add("Time", typeof(string));
            return tb;
        }

        private DataTable getTable2b()
        {
            DataTable tb = new DataTable();
            // Seven string columns named by age band, with no rows; the caller adds them.
            foreach (string ages in new[] { "0_19", "20_30", "31_40", "41_50", "51_60", "61_70", "71" })
                tb.Columns.Add(ages, typeof(string));
            return tb;
        }

        // The months of the chosen period: bookings and booked hours per month (both charts show this table).
        private DataTable getTable3()
        {
            // Always twelve rows in calendar order, January first, so calculate3 finds a month's
            // row at index month - 1. Names follow the current culture. The typed columns let
            // calculate3 unbox Bookings as int and Hours as double.
            DataTable tb = new DataTable();
            tb.Columns.Add("Month", typeof(string));
            tb.Columns.Add("Bookings", typeof(int));
            tb.Columns.Add("Hours", typeof(double));
            for (int month = 1; month < 13; month++)
                tb.Rows.Add(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetAbbreviatedMonthName(month), 0, 0.0);
            return tb;
        }

        private void uChartSelection3_Initialize()
        {
            // The bookings chart draws columns; uChartSelection3b shows the same months as a line.
            uChartSelection3.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.ColumnChart;
            uChartSelection3.TitleTopText = Properties.Resources.frmWaitingListStatistics_uChartSelection3_TitleTop;
        }

        private void uChartSelection3b_Initialize()
        {
            uChartSelection3b.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart;
            uChartSelection3b.TitleTopText = Properties.Resources.frmWaitingListStatistics_uChartSelection3b_TitleTop;
        }

        // Counts the bookings of the list and their time by the month they were booked for.
        private void calculate3()
        {
            // Expects the DataTable built by getTable3 as the chart's source; any other source
            // fails this cast. Zeroing first keeps repeated runs from adding onto earlier totals.
            DataTable tb = (DataTable)uChartSelection3.DataSource;
            foreach (DataRow row in tb.Rows)
            {
                row["Bookings"] = 0;
                row["Hours"] = 0.0;
            }
            // Without the dataset or its BookingHistory table, the charts rebind to all zeros.
            if (_dsWaitingList != null && _dsWaitingList.Tables["BookingHistory"] != null)
            {
                foreach (DataRow dr in _dsWaitingList.Tables["BookingHistory"].Rows)
                {
                    // Only the month of Start picks the row, not the year, so a period spanning
                    // two years adds the same months of both years together. A booking starting 14
                    // March with Duration 90 goes to index 2 and adds 1 booking and 1.5 hours.
                    DataRow month = tb.Rows[((DateTime)dr["Start"]).Month - 1];
                    month["Bookings"] = (int)month["Bookings"] + 1;
                    // Dividing by 60.0 rather than 60 keeps fractional hours: 45 adds 0.75, not 0.
                    month["Hours"] = (double)month["Hours"] + (int)dr["Duration"] / 60.0;
                }
            }
            // Both charts rebind after the table changes so they draw the new totals.
            uChartSelection3.DataBind();
            uChartSelection3b.DataBind();
        }
    }
}
