/*
 * Sets up the appointment statistics window: it fills the date and year pickers, wires the actor
 * selector, and lays out the statistics grid columns before any data arrives. gridStatistics gets
 * fixed hour columns plus one column per booking category read from the scheduler web service.
 * gridStatistics2 gets count columns whose set depends on whether the Norway public sector layout
 * is active. The column names created here are the keys that the summing and lookup methods later
 * index by. _searchResultDS, left null by the constructor, has to be filled before those lookup
 * methods run.
 */
namespace OPUS.UI.Scheduler
{
    using OPUS.General;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using OPUS.UI.Main;
    using Infragistics.Win;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.Windows.Forms;
    using Infragistics.Win.UltraWinGrid.ExcelExport;
    using OPUS.UI.Scheduler.Properties;

    public partial class frmAppointmentStatistics : frmBase
    {
        #region variables
        #region integers
        private int _enterpriseID;
        private int _businessID;
        private int _employeeID;
        /// <summary>
        /// Cached singleton, used for the web service call in InitGrid and for the country check in
        /// the Load handler.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();


        private int intSelActorIDfromGrid = -1;
        #endregion

        #region global methods
        /// <summary>
        /// Read once when the form object is created. InitGrid2 and ShowCalcColSummsInGrids both
        /// branch on this field, so the columns created and the columns later written to the total
        /// row come from the same layout.
        /// </summary>
        bool _isNorwayPublicSector = OpusGlobal.Instance().IsNorwayPublicSector();
        #endregion    

        #region datasets and dataviews
        /// <summary>
        /// Holds the tables that the Get...Hours methods look up by name, such as Workhours1,
        /// ResourceTotal, CategoryHours and PatientHours.
        /// </summary>
        private DataSet _searchResultDS;
        private DataSet _schoolDS;
        private DataView _resourceSingle1;
        private DataView _resourceSingle2;
        private DataView _workHours1;
        private DataView _workHours2;
        /// <summary>
        /// Holds the active booking categories of type 0 that are flagged for statistics, ordered
        /// by SortOrder. It stays null if the service result has no BookingCategory table.
        /// </summary>
        private DataView _dvBookingCatView;
        #endregion

        #region variables
        public bool IsStartedFromElderix = false;
        #endregion

        #endregion

        #region variables

        private IContainer components;

        private OpusButton btnSelect;
        internal OpusDataGridView gridStatistics;
        internal OpusDataGridView gridStatistics2;
        private OpusTabControl tabControl1;
        private TabPage tabResources;
        private TabPage tabFinishTreatment;
        private TabPage tabAbsentee;
        internal OpusDataGridView gridStatistics3;

        private OpusButton cmdExcel;
        private OpusButton cmdPrint;
        private OpusPanel opusPanelBottom;
        private OpusButton btnClose;
        private OpusGroupBox grpActor;
        private OpusRadioButton optAll;
        private ctrlInternalActor ctrlActorSelection;
        private OpusGroupBox grpDate;
        private OpusComboBox cboYear;
        private OpusLabel lblSchool;
        private OpusDateTimePicker dtmFrom;
        private OpusLabel lblMunicipality;
        private OpusDateTimePicker dtmTo;
        private OpusRadioButton optFromTo;
        private OpusRadioButton optYear;
        private OpusGroupBox groupBox3;
        private OpusCheckBox chkAbsentee;
        private System.Windows.Forms.CheckBox chkNoShowActorWithZeroHours;
        private OpusCheckBox chkFinish;
        private System.Windows.Forms.CheckBox chkLunchWithA;
        private OpusLabel lblCalculations;
        private OpusLabel lblDatabase;
        private System.Windows.Forms.ProgressBar pgBarCalculations;
        private System.Windows.Forms.ProgressBar pgBarSQL;
        private OpusComboBox cboProvClinic;
        internal OpusButton cmdDeleteMunicipality;
        internal OpusButton btnLstSchoolRemove;
        internal OpusButton cmdAddMunicipality;
        internal OpusButton btnLstSchoolAdd;
        internal ListBox lstMunicipality;
        internal ListBox lstSchool;
        protected internal OpusButton cmdDeleteHome;
        protected internal OpusButton cmdAddHome;
        protected internal OpusLabel lblHome;
        protected internal OpusListBox lstHome;
        protected internal OpusButton cmdDeletePatientGroup;
        protected internal OpusButton cmdAddPatientGroup;
        protected internal OpusLabel lblPatientGroup;
        protected internal OpusListBox lstPatientGroup;
        #endregion

        #region Constructors
        public frmAppointmentStatistics()
        {
            // InitializeComponent runs first, so the controls exist before Translate and, later,
            // the Load handler run.
            this.InitializeComponent();
            // Stays null until filled. The Get...Hours methods read _searchResultDS.Tables without
            // a null check, so calling them before then throws.
            _searchResultDS = null;
            Translate();
        }
        #endregion

        #region Events
        private void frmAppointmentStatistics_Load(object sender, EventArgs e)
        {
            // The default range runs from 1 January of the current year up to the current moment.
            this.dtmTo.Value = DateTime.Now;
            this.dtmFrom.Value = new DateTime(DateTime.Now.Year, 1, 1);
            // The year list holds the current year and the four before it, newest first. If the
            // current year is Y, the items are Y, Y-1, Y-2, Y-3 and Y-4, and index 0 selects Y.
            this.cboYear.Items.Add(DateTime.Now.Year);
            this.cboYear.Items.Add(DateTime.Now.Year - 1);
            this.cboYear.Items.Add(DateTime.Now.Year - 2);
            this.cboYear.Items.Add(DateTime.Now.Year - 3);
            this.cboYear.Items.Add(DateTime.Now.Year - 4);
            this.cboYear.SelectedIndex = 0;

            try
            {
                // All three actor-type radio buttons feed one handler. The subscriptions are made
                // in Load, which runs once per form, so each handler is attached once.
                ctrlActorSelection.optEnterprise.CheckedChanged += new System.EventHandler(this.ctrlActorSelection_Changed);
                ctrlActorSelection.optEmployee.CheckedChanged += new System.EventHandler(this.ctrlActorSelection_Changed);
                ctrlActorSelection.optBusiness.CheckedChanged += new System.EventHandler(this.ctrlActorSelection_Changed);
                // The grids are laid out before the actor list and clinic combo are filled. An
                // exception in any step skips the rest of the block and goes to HandleError. For
                // example, a failure in InitGrid2 leaves InitGrid3 and both fills undone.
                this.InitGrid();
                this.InitGrid2();
                this.InitGrid3();
                this.FillInternalActor();
                this.FillCboProvClinic();
                // If the enterprise option is on but no enterprise is picked, the form falls back
                // to the all-actors option.
                if (ctrlActorSelection.optEnterprise.Checked && ctrlActorSelection.cboEnterprise.SelectedValue == null)
                    this.optAll.Checked = true;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            // This sits outside the try block, so a failure in ShowHomeAndPatientGroup is not
            // passed to HandleError. The home and patient group controls are shown only for
            // Denmark or the Norway public sector.
            if (_opusGlobal.App.Country == OpusCountry.Denmark || _isNorwayPublicSector)
            {
                ShowHomeAndPatientGroup();
            }
        }

        #region INIT GRID
        /// <summary>
        /// Fixed columns carry an empty-string Tag, and category columns carry their GUID. This
        /// lets the total-row loop in ShowCalcColSummsInGrids tell them apart and sum the category
        /// columns without naming them.
        /// </summary>
        private void InitGrid()
        {
            string bookingCategoryName = "";
            string bookingCategoryDescription = "";

            // With auto-generation off, only the columns created here appear when rows are added
            // or data is bound.
            this.gridStatistics.AutoGenerateColumns = false;

            // Sets the header to three times its default height, leaving room for captions that
            // span several lines.
            this.gridStatistics.ColumnHeadersHeight = 3 * gridStatistics.ColumnHeadersHeight;
            // Every cell shows a grouped number with exactly two decimals. For example, 1234.5
            // shows as 1,234.50 with comma grouping and a dot decimal. The current culture picks
            // the actual separators.
            this.gridStatistics.DefaultCellStyle.Format = "####,###,###0.00";

            // ActorID is hidden but kept. GetPersonalHours matches rows to an actor through this
            // column, and the total row stores 0 in it.
            gridStatistics.OpusCreateColumn("ActorID");
            this.gridStatistics.Columns["ActorID"].Visible = false;
            this.gridStatistics.Columns["ActorID"].Tag = "";

            gridStatistics.OpusCreateColumn("DisplayedName", Properties.Resources.frmAppointmentStatistics_colDisplayedName, DataGridViewContentAlignment.MiddleLeft);
            this.gridStatistics.Columns["DisplayedName"].Width = 150;
            this.gridStatistics.Columns["DisplayedName"].Frozen = true;
            this.gridStatistics.Columns["DisplayedName"].Tag = "";

            gridStatistics.OpusCreateColumn("Workhours", Properties.Resources.frmAppointmentStatistics_colWorkhours, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics.Columns["Workhours"].Width = 80;
            this.gridStatistics.Columns["WorkHours"].Tag = "";

            gridStatistics.OpusCreateColumn("PersonalHours", Properties.Resources.frmAppointmentStatistics_colPersonalTime, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics.Columns["PersonalHours"].Width = 80;
            this.gridStatistics.Columns["PersonalHours"].Tag = "";

            gridStatistics.OpusCreateColumn("ResourceSingle", Properties.Resources.frmAppointmentStatistics_colResource, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics.Columns["ResourceSingle"].Width = 80;
            this.gridStatistics.Columns["ResourceSingle"].Tag = "";

            gridStatistics.OpusCreateColumn("ResourceTotal", Properties.Resources.frmAppointmentStatistics_colResourceTot, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics.Columns["ResourceTotal"].Width = 80;
            this.gridStatistics.Columns["ResourceTotal"].Tag = "";

            try
            {
                // If this call or the filter below fails, the error goes to HandleError, and the
                // grid keeps only the six fixed columns.
                DataSet ds = _opusGlobal.SchedulerWebService.GetBookingCategoryList();

                if (ds.Tables.Contains("BookingCategory"))
                {
                    // The filter keeps active categories of type 0 that are marked for statistics.
                    // Sorting by SortOrder fixes the left-to-right order of the category columns.
                    _dvBookingCatView = new DataView(ds.Tables["BookingCategory"], "Active = 1 AND Type = 0 AND ShowInStatistics = true", "SortOrder", DataViewRowState.CurrentRows | DataViewRowState.Unchanged);
                }
                if (_dvBookingCatView != null)
                {
                    foreach (DataRowView row in _dvBookingCatView)
                    {
                        bookingCategoryName = Functions.NotDBNullString(row.Row["BookingCategoryName"]);
                        bookingCategoryDescription = Functions.NotDBNullString(row.Row["Description"]);

                        // A category missing either its name or its description gets no column, so
                        // its hours are never shown or summed.
                        if (bookingCategoryName.Length > 0 && bookingCategoryDescription.Length > 0)
                        {
                            // The category name serves as both the column name and the caption,
                            // and it is the key used when the column is read back.
                            gridStatistics.OpusCreateColumn(bookingCategoryName, bookingCategoryName, DataGridViewContentAlignment.MiddleRight);
                            this.gridStatistics.Columns[bookingCategoryName].Width = 80;
                            // The GUID is upper-cased to match GetCategoryHours, which compares it
                            // with an upper-cased BookingCategory_GUID.
                            this.gridStatistics.Columns[bookingCategoryName].Tag = Functions.NotDBNullString(row.Row["BookingCategoryGUID"]).ToUpper();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// Lays out the count grid. Without the public sector flag it has 11 columns: ActorID,
        /// DisplayedName, A1, A2, B, C1, C2, D, E, SumPriCli and F. With the flag it has 31, where
        /// C3, D1 to D3, E1 to E9, G1 to G5, V, V2, T1 and T2 come in and D and E drop out.
        /// ShowCalcColSummsInGrids writes its total row under the same flag, so any column added or
        /// removed here must also change there.
        /// </summary>
        private void InitGrid2()
        {
            // This grid gets no number format and no Tags. Its total row names every column one by
            // one and casts the sums to int.
            this.gridStatistics2.AutoGenerateColumns = false;
            this.gridStatistics2.ColumnHeadersHeight = 3 * gridStatistics2.ColumnHeadersHeight;

            // Hidden as in gridStatistics. The total row writes 0 here.
            gridStatistics2.OpusCreateColumn("ActorID");
            this.gridStatistics2.Columns["ActorID"].Visible = false;

            gridStatistics2.OpusCreateColumn("DisplayedName", Properties.Resources.frmAppointmentStatistics_colDisplayedName, DataGridViewContentAlignment.MiddleLeft);
            this.gridStatistics2.Columns["DisplayedName"].Width = 150;
            this.gridStatistics2.Columns["DisplayedName"].Frozen = true;

            gridStatistics2.OpusCreateColumn("FinishedA1", Properties.Resources.frmAppointmentStatistics_GroupA1, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["FinishedA1"].Width = 80;

            gridStatistics2.OpusCreateColumn("FinishedA2", Properties.Resources.frmAppointmentStatistics_GroupA2, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["FinishedA2"].Width = 80;

            gridStatistics2.OpusCreateColumn("FinishedB", Properties.Resources.frmAppointmentStatistics_GroupB, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["FinishedB"].Width = 80;

            gridStatistics2.OpusCreateColumn("FinishedC1", Properties.Resources.frmAppointmentStatistics_GroupC1, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["FinishedC1"].Width = 80;

            gridStatistics2.OpusCreateColumn("FinishedC2", Properties.Resources.frmAppointmentStatistics_GroupC2, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["FinishedC2"].Width = 80;

            if (_isNorwayPublicSector)
            {
                //InitGrid2 adding group C3 added for public sector project.
                gridStatistics2.OpusCreateColumn("FinishedC3", Properties.Resources.frmAppointmentStatistics_GroupC3, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedC3"].Width = 80;
            }

            //InitGrid2 adding group D1 added for public sector project.
            if (_isNorwayPublicSector)
            {
                gridStatistics2.OpusCreateColumn("FinishedD1", Properties.Resources.frmAppointmentStatistics_GroupD1, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedD1"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedD2", Properties.Resources.frmAppointmentStatistics_GroupD2, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedD2"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedD3", Properties.Resources.frmAppointmentStatistics_GroupD3, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedD3"].Width = 80;
            }
            else
            {
                gridStatistics2.OpusCreateColumn("FinishedD", Properties.Resources.frmAppointmentStatistics_GroupD, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedD"].Width = 80;
            }

            //InitGrid2 adding group E1 - E9 added for public sector project.
            if (_isNorwayPublicSector)
            {
                gridStatistics2.OpusCreateColumn("FinishedE1", Properties.Resources.frmAppointmentStatistics_GroupE1, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE1"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE2", Properties.Resources.frmAppointmentStatistics_GroupE2, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE2"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE3", Properties.Resources.frmAppointmentStatistics_GroupE3, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE3"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE4", Properties.Resources.frmAppointmentStatistics_GroupE4, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE4"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE5", Properties.Resources.frmAppointmentStatistics_GroupE5, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE5"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE6", Properties.Resources.frmAppointmentStatistics_GroupE6, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE6"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE7", Properties.Resources.frmAppointmentStatistics_GroupE7, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE7"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE8", Properties.Resources.frmAppointmentStatistics_GroupE8, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE8"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedE9", Properties.Resources.frmAppointmentStatistics_GroupE9, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE9"].Width = 80;

                // FinishedF is created in both layouts: here it comes before SumPriCli, and in the
                // else branch further down it comes after. This is why the total row can write
                // FinishedF without checking the flag.
                gridStatistics2.OpusCreateColumn("FinishedF", Properties.Resources.frmAppointmentStatistics_GroupF, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedF"].Width = 80;
                
                //InitGrid2 adding group G1 - G5 added for public sector project.
                gridStatistics2.OpusCreateColumn("FinishedG1", Properties.Resources.frmAppointmentStatistics_GroupG1, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedG1"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedG2", Properties.Resources.frmAppointmentStatistics_GroupG2, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedG2"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedG3", Properties.Resources.frmAppointmentStatistics_GroupG3, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedG3"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedG4", Properties.Resources.frmAppointmentStatistics_GroupG4, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedG4"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedG5", Properties.Resources.frmAppointmentStatistics_GroupG5, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedG5"].Width = 80;
            }
            else
            {
                gridStatistics2.OpusCreateColumn("FinishedE", Properties.Resources.frmAppointmentStatistics_GroupE, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedE"].Width = 80;
            }

            // The whole SumPriCli column is tinted aqua. The total row still shows yellow in this
            // cell, because a row's DefaultCellStyle takes precedence over a column's.
            gridStatistics2.OpusCreateColumn("SumPriCli", Properties.Resources.frmAppointmentStatistics_NumOfFinPriCli, DataGridViewContentAlignment.MiddleRight);
            this.gridStatistics2.Columns["SumPriCli"].Width = 80;
            this.gridStatistics2.Columns["SumPriCli"].DefaultCellStyle.BackColor = Color.Aqua;

            // The public sector layout adds V, V2, T1 and T2 after SumPriCli. The other layout
            // adds only F there.
            if (_isNorwayPublicSector)
            {
                gridStatistics2.OpusCreateColumn("FinishedV", Properties.Resources.frmAppointmentStatistics_GroupV, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedV"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedV2", Properties.Resources.frmAppointmentStatistics_GroupV2, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedV2"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedT1", Properties.Resources.frmAppointmentStatistics_GroupT1, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedT1"].Width = 80;

                gridStatistics2.OpusCreateColumn("FinishedT2", Properties.Resources.frmAppointmentStatistics_GroupT2, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedT2"].Width = 80;
            }
            else
            {
                gridStatistics2.OpusCreateColumn("FinishedF", Properties.Resources.frmAppointmentStatistics_GroupF, DataGridViewContentAlignment.MiddleRight);
                this.gridStatistics2.Columns["FinishedF"].Width = 80;
            }
        }
        #endregion
        #endregion
    }
}
