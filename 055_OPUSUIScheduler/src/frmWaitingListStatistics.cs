/*
 * Shows waiting-list statistics for a business or provider over a period or a calendar year, with
 * optional birth-date, class, age or health-group filters. The constructor fills the health-group
 * combo and sets country-based age bounds. Load fills the business, employee and year combos and
 * binds both charts to one table. cmdChoose_Click checks the dates, then calls getObjects, which
 * turns the filter controls into arguments for the scheduler web service and stores the result in
 * _dsWaitingList, before calculate1 through calculate3 run in fixed order. The age fields and
 * _adultGroup set in SetToothGroupValues are read later by getObjects.
 */
using System;
using System.Data;
using System.Windows.Forms;

using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Original;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinChart;

using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class frmWaitingListStatistics : frmBase
    {
        #region Private variables
        /// <summary>
        /// Holds the dataset from the last getObjects call. It stays null until a search runs, and
        /// it keeps its previous value when the service call throws, because the assignment is
        /// skipped.
        /// </summary>
        private DataSet _dsWaitingList = null;
        /// <summary>
        /// True while Load fills the combos, so cboBusiness_SelectedIndexChanged does not rebuild
        /// the employee list. Load calls FillCboEmployee itself once the business is set.
        /// </summary>
        private bool _loadingData = false;

        /// <summary>
        /// Age bounds in years for health groups A, D and F, set per country by
        /// SetToothGroupValues. getObjects turns each max age into the earliest birth year and each
        /// min age into the latest.
        /// </summary>
        private short _minAgeA = 0;
        private short _maxAgeA = 0;
        private short _minAgeD = 0;
        private short _maxAgeD = 0;
        private short _minAgeF = 0;
        private short _maxAgeF = 0;
        #endregion

        #region Public variables
        public bool IsStartedFromElderix;
        #endregion

        #region Constructor
        public frmWaitingListStatistics()
        {
            // Must run first: SetToothGroupValues fills cmbToothHgroups and changes
            // rdoToothHgroup0, so those controls must already exist. It also relies on the field
            // initializers for _isNorwayPublicSector and _toothAgeGroup, which run before this
            // body.
            InitializeComponent();

            SetToothGroupValues();

            Translate();
            SetPermissions();
        }
        #endregion

        #region Events
        private void frmWaitingListStatistics_Load(object sender, EventArgs e)
        {
            // Set before the business combo is filled, because filling it raises
            // SelectedIndexChanged and would otherwise reload employees early.
            _loadingData = true;
            // As an MDI child, the form is pinned to the parent's top-left corner and sized from
            // the parent's client area minus fixed margins.
            if (this.IsMdiChild)
            {
                this.Left = 0;
                this.Top = 0;
                this.Width = this.MdiParent.ClientSize.Width - 5;
                this.Height = this.MdiParent.ClientSize.Height - 101;
            }

            // The business combo must hold the active business before FillCboEmployee runs,
            // because FillCboEmployee reads cboBusiness.SelectedValue to choose whose employees to
            // load.
            FillCboYear();
            LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);
            cboBusiness.SelectedValue = _opusGlobal.ActiveBusiness.ActorID;
            FillCboEmployee();

            // One table from getTable3 is the data source of both charts. Each chart's initialize
            // method runs before it is bound.
            DataTable dt = getTable3();

            uChartSelection3_Initialize();
            uChartSelection3.DataSource = dt;

            uChartSelection3b_Initialize();
            uChartSelection3b.DataSource = dt;

            // Only the two main grids get the shared print-preview handler. The b grids are not
            // wired here.
            uGridSelection1.InitializePrintPreview +=
               new InitializePrintPreviewEventHandler(this.UltraGridSelection_InitializePrintPreview);
            uGridSelection2.InitializePrintPreview +=
               new InitializePrintPreviewEventHandler(this.UltraGridSelection_InitializePrintPreview);

            // Runs while _loadingData is still true, so the first view is shown before change
            // handlers are let through.
            chooseSelection(1);
            _loadingData = false;

            if (this.WindowState == FormWindowState.Maximized)
            {
                frm_Maximize();
            }

            // The form starts in period mode, with the date pickers enabled and the year combo
            // disabled.
            dtmPeriodFrom.Enabled = true;
            dtmPeriodTo.Enabled = true;
            cboYear.Enabled = false;

            // The health-group filter box is shown only when the application's major type is
            // Elderix. Otherwise it keeps its designer visibility.
            if (_opusGlobal.App.MajorType == MajorApplicationType.Elderix)
            {
                grpHealthGroup.Visible = true;
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            try
            {
                this.Close();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Fills the health-group combo with A to F. In the Norway public sector it adds G, T and V
        /// and makes "V" the adult group passed to the service instead of "F". The first item, "A",
        /// is selected.
        /// </summary>
        private void SetToothGroupValues()
        {
            cmbToothHgroups.Items.Clear();
            cmbToothHgroups.Items.Add("A");
            cmbToothHgroups.Items.Add("A1");
            cmbToothHgroups.Items.Add("A2");
            cmbToothHgroups.Items.Add("B");
            cmbToothHgroups.Items.Add("C1");
            cmbToothHgroups.Items.Add("C2");
            cmbToothHgroups.Items.Add("D");
            cmbToothHgroups.Items.Add("E");
            cmbToothHgroups.Items.Add("F");

            if (_isNorwayPublicSector)
            {
                cmbToothHgroups.Items.Add("G");
                cmbToothHgroups.Items.Add("T");
                cmbToothHgroups.Items.Add("V");
                _adultGroup = "V";
            }

            cmbToothHgroups.SelectedIndex = 0;

            // Sets age bounds per country. Sweden: A is 0–19, D is 19–20 and F is 20–130, with
            // fixed age groups 3, 6, 12 and 19. Sweden is the only country that shows
            // rdoToothHgroup0.
            switch (_opusGlobal.App.Country)
            {
                case OpusCountry.Sweden:
                    _minAgeA = 0;
                    _maxAgeA = 19;
                    _minAgeD = 19;
                    _maxAgeD = 20;
                    _minAgeF = 20;
                    _maxAgeF = 130;

                    _toothAgeGroup[0] = 3;
                    _toothAgeGroup[1] = 6;
                    _toothAgeGroup[2] = 12;
                    _toothAgeGroup[3] = 19;
                    rdoToothHgroup0.Visible = true;
                    break;
                case OpusCountry.Norway:
                    _minAgeA = 0;

                    // In the Norway public sector, D's upper age comes from GetMaxAgeD3 and F
                    // starts one year after it. If it returned 23, F would be 24–130. The break
                    // here skips the private-sector values below.
                    if (_isNorwayPublicSector)
                    {
                        _maxAgeA = 18;
                        _minAgeD = 19;
                        _maxAgeD = GetMaxAgeD3();
                        _minAgeF = (short)(_maxAgeD + 1);
                        _maxAgeF = 130;

                        _toothAgeGroup[0] = 3;
                        _toothAgeGroup[1] = 5;
                        _toothAgeGroup[2] = 12;
                        _toothAgeGroup[3] = 18;
                        break;
                    }

                    // Norway outside the public sector uses the same bounds as the default branch:
                    // A 0–18, D 19–20, F 21–130, age groups 3, 5, 12 and 18.
                    _maxAgeA = 18;
                    _minAgeD = 19;
                    _maxAgeD = 20;
                    _minAgeF = 21;
                    _maxAgeF = 130;

                    _toothAgeGroup[0] = 3;
                    _toothAgeGroup[1] = 5;
                    _toothAgeGroup[2] = 12;
                    _toothAgeGroup[3] = 18;
                    break;
                default:
                    _minAgeA = 0;
                    _maxAgeA = 18;
                    _minAgeD = 19;
                    _maxAgeD = 20;
                    _minAgeF = 21;
                    _maxAgeF = 130;

                    _toothAgeGroup[0] = 3;
                    _toothAgeGroup[1] = 5;
                    _toothAgeGroup[2] = 12;
                    _toothAgeGroup[3] = 18;
                    break;
            }
        }

        private void cmdChoose_Click(object sender, EventArgs e)
        {
            DateTime fDate;
            DateTime tDate;

            fDate = dtmPeriodFrom.Value.Date;
            // Moves the To date to the last tick of its day, so records on that whole day fall
            // inside the range.
            tDate = dtmPeriodTo.Value.Date.AddDays(1).AddTicks(-1);

            // The From/To check applies only in period mode. Year mode builds its own range in
            // getObjects.
            if (rdoPeriod.Checked)
            {
                if (fDate > tDate)
                {
                    //Time period: From date must be less than To date.
                    UserMessage.ShowWarning(Properties.Resources.ResText_FromToDateWarning);
                    return;
                }
            }

            try
            {
                // The wait cursor is reset in finally, even when a step throws.
                this.Cursor = Cursors.WaitCursor;

                // getObjects handles its own exceptions, so the calculate steps still run after a
                // failed fetch, using whatever _dsWaitingList held before.
                getObjects();
                calculate1();
                calculate2();
                calculate2b();
                calculate3();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                this.Cursor = Cursors.Default;
            }
        }

        private void btnSelection1_Click(object sender, EventArgs e)
        {
            // The three selection buttons switch views by passing 1, 2 or 3 to chooseSelection.
            chooseSelection(1);
        }

        private void btnSelection2_Click(object sender, EventArgs e)
        {
            chooseSelection(2);
        }

        private void btnSelection3_Click(object sender, EventArgs e)
        {
            chooseSelection(3);
        }
        #endregion

        #region Methods
        private void optBusiness_CheckedChanged(object sender, EventArgs e)
        {
            // Visibility depends on which radio button raised the event, not on its Checked value.
            // The employee combo is hidden only for optBusiness.
            if (((OpusRadioButton)sender).Name == "optBusiness")
            {
                cboEmployee.Visible = false;
            }
            else
            {
                cboEmployee.Visible = true;
            }
        }

        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Ignored while Load is filling the combos, because Load fills the employee list
                // once itself.
                if (!_loadingData)
                    FillCboEmployee();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void FillCboEmployee()
        {
            // With no business selected, -1 is passed to the loader.
            int aBusinessID = (cboBusiness.SelectedValue != null ? (int)cboBusiness.SelectedValue : -1);
            LoadComboBox.LoadCboEmployee(ref cboEmployee, aBusinessID, true, false, false, false);
            cboEmployee.SelectedValue = _opusGlobal.ActiveEmployee.ActorID;

            cboEmployee.SelectedValue = _opusGlobal.ActiveEmployee.ActorID;
            // Selects the active employee if the loaded list contains it. If not, it falls back to
            // the first entry. An empty list leaves nothing selected.
            if (cboEmployee.SelectedIndex == -1 && cboEmployee.Items.Count > 0)
                cboEmployee.SelectedIndex = 0;
        }

        private void FillCboYear()
        {
            int tmpYear = 1995;

            // Adds every year from 1995 through the current year, because the loop stops before
            // current year + 1. The current year is then preselected.
            while (tmpYear < DateTime.Now.Year + 1)
            {
                cboYear.Items.Add(tmpYear.ToString());
                tmpYear++;
            }

            cboYear.SelectedItem = DateTime.Now.Year.ToString();
        }

        private void getObjects()
        {
            int aBusinessID = -1;
            int aEmployeeID = -1;
            // Wide default ranges, used when the user sets no period or birth-date filter.
            DateTime aTimePeriodFrom = new DateTime(1753, 1, 1); ;
            DateTime aTimePeriodTo = new DateTime(2050, 1, 1);
            DateTime aBirthDateFrom = new DateTime(1753, 1, 1);
            DateTime aBirthDateTo = new DateTime(2050, 1, 1);
            string atoothHealthGroup = string.Empty;
            string txt = string.Empty;

            try
            {
                if (optProvider.Checked)
                {
                    // The business ID is always read. An employee ID is sent only in provider
                    // mode, otherwise it stays -1. A null business value makes the cast throw, and
                    // the catch below handles it.
                    aBusinessID = (int)cboBusiness.SelectedValue;
                    if (cboEmployee.SelectedValue != null)
                    {
                        aEmployeeID = (int)cboEmployee.SelectedValue;
                    }
                }
                else
                {
                    aBusinessID = (int)cboBusiness.SelectedValue;
                }

                if (rdoPeriod.Checked)
                {
                    aTimePeriodFrom = dtmPeriodFrom.Value.Date;
                    aTimePeriodTo = dtmPeriodTo.Value.Date.AddDays(1).AddTicks(-1);
                }
                else
                {
                    // Year mode covers 1 January 00:00 to 31 December 23:59:59 of the year typed
                    // in cboYear.
                    aTimePeriodFrom = new DateTime(int.Parse(cboYear.Text), 1, 1);
                    aTimePeriodTo = new DateTime(int.Parse(cboYear.Text), 12, 31, 23, 59, 59);
                }

                // The birth-date and group filters are checked in a fixed order and only the first
                // match is used. The birth-date checkbox wins over class, then the fixed age
                // groups, the typed age and finally the health group.
                if (chkBirthdate.Checked)
                {
                    aBirthDateFrom = dtmBirthdateFrom.Value.Date;
                    aBirthDateTo = dtmBirthdateTo.Value.Date.AddDays(1).AddTicks(-1);
                }
                else if (rdoClass.Checked)
                    txt = txtClass.Text;
                else if (rdoToothHgroup0.Checked)
                {
                    // The fixed age groups select by birth year only. For an age of 6, the range
                    // runs from 1 January to 31 December 23:59:59 of the year that is 6 years
                    // before now.
                    aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _toothAgeGroup[0]).ToString() + "-01-01");
                    aBirthDateTo = aBirthDateFrom.AddYears(1).AddSeconds(-1);
                }
                else if (rdoToothHgroup1.Checked)
                {
                    aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _toothAgeGroup[1]).ToString() + "-01-01");
                    aBirthDateTo = aBirthDateFrom.AddYears(1).AddSeconds(-1);
                }
                else if (rdoToothHgroup2.Checked)
                {
                    aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _toothAgeGroup[2]).ToString() + "-01-01");
                    aBirthDateTo = aBirthDateFrom.AddYears(1).AddSeconds(-1);
                }
                else if (rdoToothHgroup3.Checked)
                {
                    aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _toothAgeGroup[3]).ToString() + "-01-01");
                    aBirthDateTo = aBirthDateFrom.AddYears(1).AddSeconds(-1);
                }
                else if (rdoOtherAge.Checked)
                {
                    // txtAge is parsed as Int16. Non-numeric or out-of-range text throws,
                    // HandleError reports it, and the service call is skipped.
                    aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - Int16.Parse(txtAge.Text)).ToString() + "-01-01");
                    aBirthDateTo = aBirthDateFrom.AddYears(1).AddSeconds(-1);
                }
                else if (
                    rdoToothHgroup.Checked &&
                    (
                        cmbToothHgroups.Text.Equals("C1") ||
                        cmbToothHgroups.Text.Equals("C2") ||
                        cmbToothHgroups.Text.Equals("E") ||
                        cmbToothHgroups.Text.Equals("G") ||
                        cmbToothHgroups.Text.Equals("T")
                    ))
                {
                    // C1, C2, E, G and T set no birth-date range. Their code gets a trailing "%"
                    // before it is passed to the service.
                    atoothHealthGroup = cmbToothHgroups.Text + "%";
                }
                else if (rdoToothHgroup.Checked)
                {
                    // Each of the other groups becomes a birth-year range. With the default A
                    // bounds of 0–18, A runs from 1 January 18 years ago to 31 December of this
                    // year. A1 is fixed at ages 1–2, A2 runs from A's max age down to 3, and B
                    // from F's max age down to 18.
                    switch (cmbToothHgroups.Text)
                    {
                        case "A":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _maxAgeA).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - _minAgeA).ToString() + "-12-31");
                            break;
                        case "A1":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - 2).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - 1).ToString() + "-12-31");
                            break;
                        case "A2":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _maxAgeA).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - 3).ToString() + "-12-31");
                            break;
                        case "B":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _maxAgeF).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - 18).ToString() + "-12-31");
                            break;
                        case "D":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _maxAgeD).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - _minAgeD).ToString() + "-12-31");
                            break;
                        case "F":
                        case "V":
                            aBirthDateFrom = DateTime.Parse((DateTime.Now.Year - _maxAgeF).ToString() + "-01-01");
                            aBirthDateTo = DateTime.Parse((DateTime.Now.Year - _minAgeF).ToString() + "-12-31");
                            break;
                    }
                    // The group code is passed unchanged as well, including codes with no case
                    // above.
                    atoothHealthGroup = cmbToothHgroups.Text;
                }

                // Sends all filters, the absentee and canceled flags and _adultGroup in one call.
                // The result replaces the previous dataset.
                _dsWaitingList = _opusGlobal.SchedulerWebService.GetWaitingListByHelthGroup(aTimePeriodFrom, aTimePeriodTo,
                     aBirthDateFrom, aBirthDateTo, atoothHealthGroup, txt, aBusinessID, aEmployeeID, chkAbsentee.Checked, chkCanceled.Checked, _adultGroup);
            }
            catch (Exception ex)
            {
                // On any error above, HandleError reports it and _dsWaitingList keeps its earlier
                // value.
                HandleError(ex);
            }
        }

        private void uGridSelection1_Resize(object sender, EventArgs e)
        {
            try
            {
                // Recomputes column widths whenever the grid resizes. Errors go to HandleError, so
                // a layout problem does not escape the event.
                uGridSelection1_ColResize();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void uGridSelection1b_Resize(object sender, EventArgs e)
        {
            try
            {
                // Same resize handling for the summary grid.
                uGridSelection1b_ColResize();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void uGridSelection1_BeforeCellActivate(object sender, CancelableCellEventArgs e)
        {
            // Cancelling cell activation and activating the row means a click selects a whole row,
            // so no single cell becomes active.
            e.Cancel = true;
            e.Cell.Row.Activate();
        }

        private void uGridSelection1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // Expects the bound table to have ProviderID, ProviderName, Month1–Month12 and Tot
            // columns. Month1 to Month12 get the January to December captions, and each count
            // column gets the same tooltip.
            e.Layout.Bands[0].Columns["ProviderID"].Hidden = true;

            e.Layout.Bands[0].Columns["ProviderName"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Provider;
            e.Layout.Bands[0].Columns["Month1"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Jan;
            e.Layout.Bands[0].Columns["Month1"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month2"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Feb;
            e.Layout.Bands[0].Columns["Month2"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month3"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Mars;
            e.Layout.Bands[0].Columns["Month3"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month4"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Apr;
            e.Layout.Bands[0].Columns["Month4"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month5"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_May;
            e.Layout.Bands[0].Columns["Month5"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month6"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_June;
            e.Layout.Bands[0].Columns["Month6"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month7"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_July;
            e.Layout.Bands[0].Columns["Month7"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month8"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Aug;
            e.Layout.Bands[0].Columns["Month8"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month9"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Sep;
            e.Layout.Bands[0].Columns["Month9"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month10"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Oct;
            e.Layout.Bands[0].Columns["Month10"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month11"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Nov;
            e.Layout.Bands[0].Columns["Month11"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Month12"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Dec;
            e.Layout.Bands[0].Columns["Month12"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;
            e.Layout.Bands[0].Columns["Tot"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;
            e.Layout.Bands[0].Columns["Tot"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_NoOfPatients_Sum;

            // ProviderID is also given zero width, set through uGridSelection1.DisplayLayout
            // rather than e.Layout.
            uGridSelection1.DisplayLayout.Bands[0].Columns["ProviderID"].Width = 0;
            uGridSelection1.DisplayLayout.Override.BorderStyleCell = UIElementBorderStyle.Solid;
            uGridSelection1.DisplayLayout.Override.BorderStyleRow = UIElementBorderStyle.Solid;
        }

        private void uGridSelection1b_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // Uses the same month captions as the main grid, but the total column here is keyed
            // "Total", not "Tot", and no tooltips are set.
            e.Layout.Bands[0].Columns["Month1"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Jan;
            e.Layout.Bands[0].Columns["Month2"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Feb;
            e.Layout.Bands[0].Columns["Month3"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Mars;
            e.Layout.Bands[0].Columns["Month4"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Apr;
            e.Layout.Bands[0].Columns["Month5"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_May;
            e.Layout.Bands[0].Columns["Month6"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_June;
            e.Layout.Bands[0].Columns["Month7"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_July;
            e.Layout.Bands[0].Columns["Month8"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Aug;
            e.Layout.Bands[0].Columns["Month9"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Sep;
            e.Layout.Bands[0].Columns["Month10"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Oct;
            e.Layout.Bands[0].Columns["Month11"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Nov;
            e.Layout.Bands[0].Columns["Month12"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Dec;
            e.Layout.Bands[0].Columns["Total"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;

            // Columns are stretched to fill the grid's width, so this grid needs no manual widths
            // to fit.
            uGridSelection1b.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
            uGridSelection1b.DisplayLayout.Override.BorderStyleCell = UIElementBorderStyle.Solid;
            uGridSelection1b.DisplayLayout.Override.BorderStyleRow = UIElementBorderStyle.Solid;
        }
        #endregion
    }
}
