/*
 * Shows database generation records in the left grid and, for the selected record, its database
 * events in the right grid. Both come from the main web service as DataSets held in _dbGenerateDS
 * and _dbEventsDS. Load fills the header fields and the generation grid, then selects the first
 * row, whose click handler fetches that row's events; later clicks and sorts go through the same
 * handlers, guarded by _updatingData. Solve, Unsolve, Lock and Unlock edit the cached DataRows,
 * Save sends the changed rows to the web service and merges its reply, and the Reload methods
 * refetch while restoring the selection by ID. Columns that older databases may lack are read
 * inside try blocks, and the first failure sets a _skip flag so later rows show defaults or "n/a".
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess;

namespace OPUS.UI.Main
{
    public partial class frmDbEventsViewer : frmBase
    {
        #region Private variables
        /// <summary>
        /// Re-entrancy guard: while true, the cell click and double-click handlers ignore input. It
        /// is set around programmatic grid changes and Save so that row selection done by code does
        /// not trigger another event load.
        /// </summary>
        private bool _updatingData;
        /// <summary>
        /// Cached DbGenerate table from the web service; the grid shows copies of its values, and
        /// Lock, Unlock, UpdateDbGenerate and the version edit change its rows directly so Save can
        /// send only what changed.
        /// </summary>
        private DataSet _dbGenerateDS;
        /// <summary>
        /// Cached DbEvents table for the currently selected generation row; it is replaced on each
        /// LoadDbEvents and set to null when the database version is too low or no row ID is given.
        /// </summary>
        private DataSet _dbEventsDS;
        /// <summary>
        /// One detail dialog, created once and reused for every Retry; its delegates point back
        /// into this form, so it only works while this form's data sets are loaded.
        /// </summary>
        private frmDbEventRetry _frmDbEventRetry;

        private bool _skipStatus; // older db version may not support this one
        private bool _skipUpdatedVer; // older db version may not support this one
        private bool _skipRetries; // older db version may not support this one
        private bool _skipLocked; // older db version may not support this one
        /// <summary>
        /// When set, the next TodaysCode call returns true without prompting and clears the flag
        /// again; the Ctrl+F1 handler in this form only ever clears it.
        /// </summary>
        private bool _skipTodaysCode;

        #endregion Private variables

        #region Constructor

        /// <summary>
        /// Translate runs before anything else because it fills the _res... failure messages that
        /// every Save and error handler later uses.
        /// </summary>
        public frmDbEventsViewer()
        {
            this.InitializeComponent();
            this.Translate();

            _frmDbEventRetry = new frmDbEventRetry();
            // The dialog gets four callbacks: Save_Retry to store its edits, UpdateDbGenerate to
            // recompute the parent generation row, and NextClick/PreviousClick to walk the event
            // grid in its current display order.
            _frmDbEventRetry.Save = new frmDbEventRetry.SaveDelegate(Save_Retry);
            _frmDbEventRetry.UpdateDbGenerate = new frmDbEventRetry.UpdateDbGenerateDelegate(UpdateDbGenerate);
            _frmDbEventRetry.NextClick = new frmDbEventRetry.NextClickDelegate(NextClick);
            _frmDbEventRetry.PreviousClick = new frmDbEventRetry.PreviousClickDelegate(PreviousClick);

            // Both gated buttons share one key handler, so Ctrl+F1 while either has focus clears
            // _skipTodaysCode.
            cmdSolve.KeyDown     += cmdSolveAndUnlock_KeyDown;
            cmdUnlock.KeyDown    += cmdSolveAndUnlock_KeyDown;
        }

        /// <summary>
        /// Reacts only to Ctrl+F1 exactly (no other modifier); any other key leaves the flag
        /// untouched.
        /// </summary>
        private void cmdSolveAndUnlock_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1 && e.Modifiers == Keys.Control)
            {
                _skipTodaysCode = false;
            }
        }

        /// <summary>
        /// Startup sequence: reset fields, load header data and the generation grid, set button
        /// states, then select the first generation row and load its events by calling the click
        /// handler directly.
        /// </summary>
        private void frmDbEvents_Load(object sender, EventArgs e)
        {
            Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // Clear must come first because it resets the _skip flags that
                // SetDataBoundControls will set again while reading rows.
                this.Clear();
                this.Initialize();

                this.SetRetrySolveEnabled();
                this.SetLockEnabled();

                // With an empty grid no row is selected, so the event grid stays empty and the
                // action buttons stay disabled.
                if (dgvDbGenerate.Rows.Count > 0)
                {
                    dgvDbGenerate.Rows[0].Selected = true;
                    // Simulates a click on column 0, row 0; Initialize has already set
                    // _updatingData back to false, so the handler's guard lets the event load
                    // through.
                    dgvDbGenerate_CellClick(null, new DataGridViewCellEventArgs(0, 0));
                }

                dgvDbGenerate.Select();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldCursor;
            }
        }

        /// <summary>
        /// Resets the header text boxes, disables Retry/Solve and forgets which optional columns
        /// were missing.
        /// </summary>
        private void Clear()
        {
            try
            {
                _updatingData = true;

                txtDatabaseServer.Text = "";
                txtDatabase.Text = "";
                txtDatabaseVersion.Text = "";
                txtDatabaseLanguage.Text = "";

                cmdRetry.Enabled = false;
                cmdSolve.Enabled = false;

                // _skipRetries and _skipTodaysCode are not reset here, so a missing Retries column
                // detected earlier still shows as "n/a" after Clear.
                _skipStatus = false;
                _skipUpdatedVer = false;
                _skipLocked = false;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = false;
            }
        }

        /// <summary>
        /// Fills the header boxes from the login info and web service, then loads the generation
        /// grid; each value that is empty or unknown is shown as "n/a".
        /// </summary>
        private void Initialize()
        {
            Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                _updatingData = true;

                // OpusGlobal.Instance() is used throughout this form as the shared access point
                // for login info and the main web service.
                OpusGlobal OG = OpusGlobal.Instance();

                // Hide ID columns
                colDBGenerateID.Visible = false;
                colDBEventsID.Visible = false;

                // Initialize database values
                // server
                if (OG.LoginInfo.DbServer != "")
                    txtDatabaseServer.Text = OG.LoginInfo.DbServer;
                else
                    txtDatabaseServer.Text = "n/a";

                // database
                if (OG.LoginInfo.DataBase != "")
                    txtDatabase.Text = OG.LoginInfo.DataBase;
                else
                    txtDatabase.Text = "n/a";

                // version
                _currentDbVersion = OG.MainWebService.GetCurrentDBVer();
                // -1 is the "unknown" result here; it also keeps LoadDbGenerate from fetching,
                // because the fetch needs a version above 600000.
                if (_currentDbVersion != -1)
                    txtDatabaseVersion.Text = _currentDbVersion.ToString();
                else
                    txtDatabaseVersion.Text = "n/a";

                // language
                OpusCountry OC = Functions.GetCountry((OpusBuild)OG.MainWebService.GetDBBuild());
                // Compared against the enum default; a build that maps to the default country
                // shows "n/a" instead of a language.
                if (OC != default(OpusCountry))
                {
                    String cultureName = Functions.GetCulture(OC);
                    
                    bool useUserOverride = false;
                    // Passing false makes the CultureInfo use the culture's standard settings
                    // instead of any overrides the current user has set in Windows.
                    System.Globalization.CultureInfo myCulture = new System.Globalization.CultureInfo(cultureName, useUserOverride);

                    String native = Functions.Capitalize(myCulture.NativeName);
                    String linguistic = Functions.Capitalize(myCulture.EnglishName);

                    // Both the native and the English culture names go through GetLeftText with "
                    // (" before being joined as "native (English)".
                    txtDatabaseLanguage.Text = String.Format("{0} ({1})", Functions.GetLeftText(native, " ("), Functions.GetLeftText(linguistic, " ("));

                }
                else
                {
                    txtDatabaseLanguage.Text = "n/a";
                }

                // Must run after _currentDbVersion is set above, since LoadDbGenerate decides from
                // it whether to call the web service at all.
                LoadDbGenerate();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldCursor;
                _updatingData = false;
            }
        }

        #endregion Constructor

        #region Support methods

        /// <summary>
        /// Refreshes both grids from the cached data sets.
        /// </summary>
        protected virtual void SetDataBoundControls()
        {
            SetDataBoundControls(true, true);
        }

        /// <summary>
        /// Rebuilds one or both grids row by row from the cached tables (no data binding),
        /// converting optional columns with fallbacks. A null data set or missing table just
        /// empties that grid.
        /// </summary>
        protected virtual void SetDataBoundControls(bool dbGenerate, bool dbEvents)
        {
            try
            {
                DataTable dataTable = null;
                if (dbGenerate)
                {
                    if (_dbGenerateDS != null)
                    {
                        dataTable = _dbGenerateDS.Tables["DbGenerate"];
                        if (dataTable != null)
                        {
                            // Rows are cleared and re-added on every refresh, so any selection is
                            // lost; callers such as ReloadDbGenerate re-select by ID afterwards.
                            dgvDbGenerate.Rows.Clear();
                            dgvDbGenerate.AutoGenerateColumns = false;
                            // Walks the table from last row to first, so the grid shows rows in
                            // the reverse of the order the service returned them.
                            for (int i = dataTable.Rows.Count - 1; i >= 0; i--)
                            {
                                DataRow dataRow = dataTable.Rows[i];

                                // Direct casts mean the table must hold DBGenerateID as int and
                                // AppVer/DBVer as short; any other type throws and is reported by
                                // the outer catch, leaving the grid partly filled.
                                int id = (int)dataRow["DBGenerateID"];

                                // RevDate goes through its string form and back, then only the
                                // short date is shown, so the time part is dropped.
                                DateTime revDate = DateTime.Parse(dataRow["RevDate"].ToString());
                                string revDateStr = revDate.ToShortDateString();

                                // Support older database versions
                                short appVer = (short)dataRow["AppVer"];
                                short dbVer = (short)dataRow["DBVer"];
                                // Packs both versions into one number for display and comparison,
                                // e.g. AppVer 6 and DBVer 12 give 6*10000+12 = 60012.
                                // UpdateDbGenerate and the Ctrl+right-click version edit use the
                                // same packing.
                                var appDbVer = (appVer * 10000) + dbVer;

                                // Program version shown as Major.Minor.Build.Revision from four
                                // separate columns.
                                string majorMinorBuildRevision = String.Format("{0}.{1}.{2}.{3}", 
                                    dataRow["Major"].ToString(), dataRow["Minor"].ToString(), dataRow["Build"].ToString(), dataRow["Revision"].ToString());


                                DBGenerateStatus status = DBGenerateStatus.New;
                                // The first row whose Status cannot be read sets _skipStatus, so
                                // all later rows skip the attempt and show DBGenerateStatus.New.
                                if (!_skipStatus)
                                {
                                    try
                                    {
                                        status = (DBGenerateStatus)dataRow["Status"];
                                    }
                                    catch (Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        status = DBGenerateStatus.New;
                                        _skipStatus = true;
                                    }
                                }

                                bool locked = false;
                                // Same fallback for Locked: one failure sets _skipLocked, after
                                // which the Lock/Unlock buttons stay disabled and the column is
                                // shown as "n/a".
                                if (!_skipLocked)
                                {
                                    try
                                    {
                                        locked = (bool)dataRow["Locked"];
                                    }
                                    catch (Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        locked = false;
                                        _skipLocked = true;
                                    }
                                }

                                // The array order must match the grid's column order: ID, date,
                                // packed version, program version, status, locked.
                                object[] data = new object[] { id, revDateStr, appDbVer, majorMinorBuildRevision, status, locked };
                                dgvDbGenerate.Rows.Add(data);
                            }
                            // The grid is disabled when it has no rows.
                            dgvDbGenerate.Enabled = dgvDbGenerate.Rows.Count > 0;

                            // Rows.Add can leave a row selected; it is deselected here so that
                            // selecting a row stays an explicit step by the caller.
                            if (dgvDbGenerate.SelectedRows.Count > 0)
                                dgvDbGenerate.SelectedRows[0].Selected = false;
                        }
                        else
                        {
                            dgvDbGenerate.Rows.Clear();
                        }
                    }
                    else
                    {
                        dgvDbGenerate.Rows.Clear();
                    }
                }

                if (dbEvents)
                {
                    if (_dbEventsDS != null)
                    {
                        dataTable = _dbEventsDS.Tables["DbEvents"];
                        if (dataTable != null)
                        {
                            dgvDbEvents.Rows.Clear();
                            dgvDbEvents.AutoGenerateColumns = false;
                            // The error filter is applied through DataTable.Select, so only
                            // matching rows reach the grid while _dbEventsDS still holds every
                            // event.
                            string filter = GetFilter();

                            DataRow[] dataRows = dataTable.Select(filter);
                            // Like the generation grid, the filtered rows are added last-to-first.
                            for (int i = dataRows.Length - 1; i >= 0; i--)
                            {
                                DataRow dataRow = dataRows[i];

                                int id = (int)dataRow["DBEventsID"];
                                string targetName = dataRow["TargetName"].ToString();
                                DBEventType eventType = (DBEventType)dataRow["EventCode"];
                                bool eventSucceed = (bool)dataRow["EventSucceed"];
                                DBEventStatus status = DBEventStatus.New;
                                // This shares _skipStatus with the generation grid, so a missing
                                // Status column in either table stops status reading for both.
                                if (!_skipStatus)
                                {
                                    try
                                    {
                                        status = (DBEventStatus)dataRow["Status"];
                                    }
                                    catch (Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        status = DBEventStatus.New;
                                        _skipStatus = true;
                                    }
                                }
                                string retry = "";
                                // Retries is shown as text; once the column is found missing,
                                // every row shows "n/a".
                                if (!_skipRetries)
                                {
                                    try
                                    {
                                        retry = dataRow["Retries"].ToString();
                                    }
                                    catch (Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        retry = "n/a";
                                        _skipRetries = true;
                                    }
                                }
                                else
                                {
                                    retry = "n/a";
                                }
                                string information = dataRow["EventInformation"].ToString().Trim();
                                short appVer = (short)dataRow["AppVer"];
                                short dbVer = (short)dataRow["DBVer"];
                                var appDbVer = (appVer * 10000) + dbVer;
                                var appDbVerStr = "";
                                // AppVer 0 is treated as "no version" and shown as "n/a" instead
                                // of the packed number.
                                if (appVer != 0)
                                    appDbVerStr = appDbVer.ToString();
                                else
                                    appDbVerStr = "n/a";
                                string errorMsg = dataRow["ErrorMsg"].ToString().Trim();
                                string updVerStr = "";
                                if (!_skipUpdatedVer)
                                {
                                    try
                                    {
                                        // A DBNull UpdatedVer shows "n/a"; only a missing column
                                        // sets _skipUpdatedVer.
                                        updVerStr = (dataRow["UpdatedVer"] != DBNull.Value ? dataRow["UpdatedVer"].ToString() : "n/a");
                                    }
                                    catch (Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        updVerStr = "n/a";
                                        _skipUpdatedVer = true;
                                    }
                                }
                                else
                                {
                                    updVerStr = "n/a";
                                }
                                // Order must match the event grid's ten columns; the status cell
                                // holds the boxed enum, which SetRetrySolveEnabled, Solve and
                                // Unsolve cast back.
                                object[] data = new object[] { id, eventType, targetName, eventSucceed, status, retry, errorMsg, information, appDbVerStr, updVerStr };
                                dgvDbEvents.Rows.Add(data);
                            }
                            // Enabled is based on the unfiltered table, so with the error filter
                            // on the grid can be enabled but empty.
                            dgvDbEvents.Enabled = dataTable.Rows.Count > 0;

                            if (dgvDbEvents.SelectedRows.Count > 0)
                                dgvDbEvents.SelectedRows[0].Selected = false;
                        }
                        else
                        {
                            dgvDbEvents.Rows.Clear();
                        }
                    }
                    else
                    {
                        dgvDbEvents.Rows.Clear();
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Refetches the generation table and re-selects the rows that were selected before,
        /// matching them by ID because row positions may change.
        /// </summary>
        private void ReloadDbGenerate()
        {
            try
            {
                // Find selected rows before refresh
                List<int> idList = new List<int>();
                // The refetch happens only when a row is selected; with no selection this method
                // leaves the grid as it is.
                if (dgvDbGenerate.SelectedRows.Count > 0)
                {
                    for (int i = 0; i < dgvDbGenerate.SelectedRows.Count; i++)
                    {
                        int id = (int)dgvDbGenerate.SelectedRows[i].Cells[colDBGenerateID.Name].Value;
                        idList.Add(id);
                    }
                    LoadDbGenerate();
                }

                // Refresh the data
                foreach (int id in idList)
                {
                    // Every remembered ID is checked against every row; IDs no longer present are
                    // silently dropped.
                    foreach (DataGridViewRow row in dgvDbGenerate.Rows)
                    {
                        int id1 = (int)row.Cells[colDBGenerateID.Name].Value;
                        if (id1 == id)
                            row.Selected = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Refetches events for the first selected generation row and re-selects the previously
        /// selected events by ID.
        /// </summary>
        private void ReloadDbEvents()
        {
            try
            {
                // Find selected rows before refresh
                List<int> idList = new List<int>();
                // The refetch depends on a generation row being selected, since its ID decides
                // which events to load; otherwise nothing is reloaded.
                if (dgvDbGenerate.SelectedRows.Count > 0)
                {
                    for (int i = 0; i < dgvDbEvents.SelectedRows.Count; i++)
                    {
                        int id = (int)dgvDbEvents.SelectedRows[i].Cells[colDBEventsID.Name].Value;
                        idList.Add(id);
                    }
                    // The event selection is captured before LoadDbEvents because rebuilding the
                    // grid clears it.
                    var dbGenerateID = (int)dgvDbGenerate.SelectedRows[0].Cells[colDBGenerateID.Name].Value;
                    LoadDbEvents(dbGenerateID);
                }

                // Refresh the data
                foreach (int id in idList)
                {
                    foreach (DataGridViewRow row in dgvDbEvents.Rows)
                    {
                        int id2 = (int)row.Cells[colDBEventsID.Name].Value;
                        if (id2 == id)
                            row.Selected = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }

        }

        /// <summary>
        /// Fetches the generation table from the web service and rebuilds only the left grid;
        /// events are loaded separately per selected row.
        /// </summary>
        private void LoadDbGenerate()
        {
            Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal OG = OpusGlobal.Instance();
                // Databases at or below 600000 are not queried; e.g. 600001 fetches, 600000 and
                // the unknown value -1 do not.
                if (_currentDbVersion > 600000)
                {
                    _dbGenerateDS = OG.MainWebService.GetDbGenerate();
                }
                else
                {
                    // For too-old databases both cached sets are dropped, so both grids end up
                    // empty.
                    if (_dbGenerateDS != null) { _dbGenerateDS = null; GC.Collect(); }
                    if (_dbEventsDS != null) { _dbEventsDS = null; GC.Collect(); }
                }

                // Only the generation grid is rebuilt; the event grid keeps its rows until the
                // next LoadDbEvents.
                this.SetDataBoundControls(true, false);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldCursor;
            }
        }

        /// <summary>
        /// Fetches events belonging to one generation row and rebuilds only the event grid.
        /// </summary>
        private void LoadDbEvents(int dbGenerateID)
        {
            Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // An ID of -1 clears the cached events instead of calling the service.
                if (dbGenerateID != -1)
                {
                    OpusGlobal OG = OpusGlobal.Instance();
                    if (_currentDbVersion > 600000)
                    {
                        _dbEventsDS = OG.MainWebService.GetDbEvents(dbGenerateID);
                    }
                    else
                    {
                        if (_dbEventsDS != null) { _dbEventsDS = null; GC.Collect(); }
                    }
                }
                else
                {
                    if (_dbEventsDS != null) { _dbEventsDS = null; GC.Collect(); }
                }

                // Runs even after a failed or skipped fetch, so a null _dbEventsDS empties the
                // event grid.
                this.SetDataBoundControls(false, true);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = oldCursor;
            }
        }

        /// <summary>
        /// Sets Details (cmdRetry), Solve and Unsolve from the selected event rows; it is called
        /// after every load, click and save.
        /// </summary>
        private void SetRetrySolveEnabled()
        {
            try
            {
                cmdRetry.Enabled = false;
                // Details needs exactly one selected event because Retry opens the dialog for a
                // single row.
                if (dgvDbEvents.SelectedRows.Count == 1)
                {
                    cmdRetry.Enabled = true;
                }

                // Solve is always disabled if we can't upafe DbEvents.DD.Status
                cmdSolve.Enabled = false;

                // Unsolve is always disabled if we can't upafe DbEvents.DD.Status
                cmdUnsolve.Enabled = false;

                // Solve is enabled if at least one of the selected events is not succeed
                foreach (DataGridViewRow row in dgvDbEvents.SelectedRows)
                {
                    // Solve is turned on by any one selected failed event and never turned off
                    // again within this loop.
                    bool eventSucceed = (bool)row.Cells[colEventSucceed.Name].Value;
                    if (!eventSucceed)
                        cmdSolve.Enabled = true;

                    try
                    {
                        var cellValue = row.Cells[colDBEventsStatus.Name].Value;
                        // Only an enum-typed status cell is read as flags; any other value falls
                        // back to using the succeed flag.
                        if (cellValue.GetType() == typeof(DBEventStatus)) // Careful: db version 6.0.2 does not have DbEvents.Status
                        {
                            var eventStatus = (DBEventStatus)cellValue;

                            // EventSolved is treated as a bit flag, so a status can carry it
                            // together with other bits.
                            if (eventStatus != DBEventStatus.New)
                            {
                                if ((eventStatus & DBEventStatus.EventSolved) != 0)
                                    cmdUnsolve.Enabled = true;
                            }
                            else
                            {
                                // For New, and in the else branch, Unsolve is assigned instead of
                                // OR-ed, so the value from the last such selected row replaces
                                // earlier ones.
                                cmdUnsolve.Enabled = eventSucceed;
                            }
                        }
                        else
                        {
                            cmdUnsolve.Enabled = eventSucceed;
                        }
                    }
                    catch (Exception ex)
                    {
                        // A bad cell affects only that row; the loop continues with the next
                        // selected row.
                        Trace.WriteLine("Exception: " + ex.Message);
                        // Carry on to see if any previous enabled it..
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Turns on Lock if any selected generation row is unlocked and Unlock if any is locked;
        /// with the grid in single-select mode that is at most one of them.
        /// </summary>
        private void SetLockEnabled()
        {
            try
            {
                // Always disable buttons
                cmdLock.Enabled = false;
                cmdUnlock.Enabled = false;

                // When the Locked column is missing both buttons stay disabled, which also keeps
                // Lock/Unlock from casting "n/a" cells to bool.
                if (!_skipLocked)
                {
                    foreach (DataGridViewRow row in dgvDbGenerate.SelectedRows)
                    {
                        try
                        {
                            var cellValue = row.Cells[colLocked.Name].Value;
                            // The type check skips cells that CellFormatting has turned into
                            // "n/a".
                            if (cellValue.GetType() == typeof(bool))
                            {
                                var locked = (bool)cellValue;
                                if (!locked)
                                    cmdLock.Enabled = true;
                                else
                                    cmdUnlock.Enabled = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            Trace.WriteLine("Exception: " + ex.Message);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion Support methods

        #region Event handlers

        /// <summary>
        /// Replaces the Locked cell value with "n/a" when the column is missing in the database.
        /// </summary>
        private void dgvDbGenerate_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                if (dgvDbGenerate.Columns[e.ColumnIndex].Name == colLocked.Name)
                {
                    if (_skipLocked)
                    {
                        // This writes to the cell value itself, not just its display text, so
                        // later code that reads the cell sees a string.
                        dgvDbGenerate[colLocked.Name, e.RowIndex].Value = "n/a";
                    }
                }
            } catch(Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        private void dgvDbEvents_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                if (dgvDbEvents.Columns[e.ColumnIndex].Name == colDBEventsStatus.Name)
                {
                    if (dgvDbEvents[colDBEventsStatus.Name, e.RowIndex].Value.ToString() == DBEventStatus.New.ToString())
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Loads the events of the clicked generation row and updates all action buttons.
        /// </summary>
        private void dgvDbGenerate_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            bool updatingData_oldValue = _updatingData;
            try
            {
                // Header and row-header clicks (index -1) and clicks during programmatic updates
                // are ignored.
                if (!_updatingData && e.RowIndex != -1 && e.ColumnIndex != -1)
                {
                    errorProvider.Clear();
                    errorProvider.ClearErrors();

                    // Held true while loading so that grid changes made during the load do not
                    // re-enter the click handlers.
                    _updatingData = true;

                    int dbGenerateID = (int)dgvDbGenerate[colDBGenerateID.Name, e.RowIndex].Value;
                    LoadDbEvents(dbGenerateID);

                    SetRetrySolveEnabled();
                    SetLockEnabled();

                    _updatingData = false;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                // Restores the value seen on entry rather than forcing false, so a caller that set
                // the guard keeps it.
                _updatingData = updatingData_oldValue;
            }
        }

        /// <summary>
        /// After a column sort, scrolls so the selected row is visible and reloads its events as if
        /// it were clicked.
        /// </summary>
        private void dgvDbGenerate_Sorted(object sender, EventArgs e)
        {
            if (dgvDbGenerate.SelectedRows != null && dgvDbGenerate.SelectedRows.Count > 0)
            {
                int selectedIndex = dgvDbGenerate.SelectedRows[0].Index;
                if (selectedIndex != -1)
                {
                    // Places the selected row five rows below the top when possible, e.g. index 12
                    // makes row 7 the first visible; rows 0–4 need no scroll.
                    if(selectedIndex >= 5)
                       dgvDbGenerate.FirstDisplayedScrollingRowIndex = selectedIndex - 5;

                    bool updatingData = _updatingData;
                    // The guard is forced off for the simulated click and then put back, since
                    // sorting may happen while it is set.
                    _updatingData = false;
                    dgvDbGenerate.Rows[selectedIndex].Selected = true;
                    // Column 0 is used only to pass the handler's -1 check; any valid column would
                    // behave the same.
                    dgvDbGenerate_CellClick(null, new DataGridViewCellEventArgs(0, selectedIndex));
                    _updatingData = updatingData;
                }
            }
        }

        private void dgvDbGenerate_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
        }

        /// <summary>
        /// Only refreshes the Details/Solve/Unsolve buttons for the new selection; no data is
        /// loaded.
        /// </summary>
        private void dgvDbEvents_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            bool updatingData_oldValue = _updatingData;
            try
            {
                if (!_updatingData && e.RowIndex != -1 && e.ColumnIndex != -1)
                {
                    errorProvider.Clear();
                    errorProvider.ClearErrors();

                    _updatingData = true;

                    SetRetrySolveEnabled();

                    _updatingData = false;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData_oldValue;
            }
        }

        /// <summary>
        /// Same scroll-and-reclick logic as the generation grid's sort handler, here only
        /// refreshing the buttons.
        /// </summary>
        private void dgvDbEvents_Sorted(object sender, EventArgs e)
        {
            if (dgvDbEvents.SelectedRows != null && dgvDbEvents.SelectedRows.Count > 0)
            {
                int selectedIndex = dgvDbEvents.SelectedRows[0].Index;
                if (selectedIndex != -1)
                {
                    if(selectedIndex >= 5)
                       dgvDbEvents.FirstDisplayedScrollingRowIndex = selectedIndex - 5;

                    bool updatingData = _updatingData;
                    _updatingData = false;
                    dgvDbEvents.Rows[selectedIndex].Selected = true;
                    dgvDbEvents_CellClick(null, new DataGridViewCellEventArgs(0, selectedIndex));
                    _updatingData = updatingData;
                }
            }
        }

        /// <summary>
        /// Double-clicking an event opens its detail dialog directly, after reducing the selection
        /// to the clicked row.
        /// </summary>
        private void dgvDbEvents_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            bool updatingData_oldValue = _updatingData;
            try
            {
                if (!_updatingData && e.RowIndex != -1 && e.ColumnIndex != -1)
                {
                    errorProvider.Clear();
                    errorProvider.ClearErrors();

                    _updatingData = true;

                    // Retry requires exactly one selected row, so every other selected row is
                    // deselected first.
                    foreach (DataGridViewRow r in dgvDbEvents.SelectedRows)
                    {
                        if (r.Selected && r.Index != e.RowIndex)
                            r.Selected = false;
                    }
                    // Selecting a cell in full-row mode selects its whole row, which makes the
                    // clicked row the single selection.
                    if (!dgvDbEvents[colDBEventsID.Name, e.RowIndex].Selected)
                        dgvDbEvents[colDBEventsID.Name, e.RowIndex].Selected = true;

                    // Retry reads the selection just set up, then reloads the events and updates
                    // the buttons.
                    Retry();

                    _updatingData = false;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData_oldValue;
            }
        }

        private void cmdCheckDb_Click(object sender, EventArgs e)
        {
            CheckDB();
        }

        /// <summary>
        /// Asks the web service to check the database against this program's version and build and
        /// shows the result as a message.
        /// </summary>
        private void CheckDB()
        {
            this.Cursor = Cursors.WaitCursor;
            OpusGlobal OG = OpusGlobal.Instance();
            var loginInfo = OG.LoginInfo;
            var progVer = Application.ProductVersion;
            var build = OG.App.Build;
#pragma warning disable 618
            DBStatus dbStatus = OG.MainWebService.CheckDB(progVer, build);
#pragma warning restore 618
            // Only these five statuses produce a message; any other value just restores the
            // cursor.
            switch (dbStatus)
            {
                case DBStatus.OK:
                    this.Cursor = Cursors.Default;
                    UserMessage.ShowInformation(this, "Database is OK");
                    break;

                case DBStatus.Unknown:
                    this.Cursor = Cursors.Default;
                    UserMessage.ShowInformation(this, "Database needs update");
                    break;

                case DBStatus.GenerateError:
                    this.Cursor = Cursors.Default;
                    UserMessage.ShowError(this, "Database has errors");
                    break;

                case DBStatus.HigherVersion:
                    this.Cursor = Cursors.Default;
                    UserMessage.ShowError(this, "Database is used with higher version");
                    break;

                case DBStatus.NotOpus:
                    this.Cursor = Cursors.Default;
                    UserMessage.ShowError(this, "Database is not OPUS");
                    break;
            }
            // Restores the cursor for every path through the switch, including statuses with no
            // case.
            this.Cursor = Cursors.Default;
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            // The dialog result is OK however the form's actions went; callers cannot tell from it
            // whether anything was saved.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void cmdRetry_Click(object sender, EventArgs e)
        {
            Retry();
        }

        /// <summary>
        /// Opens the detail dialog for the single selected event, then reloads events so any edit
        /// made in the dialog shows up.
        /// </summary>
        private void Retry()
        {
            try
            {
                OpusGlobal OG = OpusGlobal.Instance();
                // With zero or several events selected, nothing opens and only the buttons are
                // refreshed.
                if (dgvDbEvents.SelectedRows.Count == 1)
                {
                    var dbEventsID = (int)dgvDbEvents.SelectedRows[0].Cells[colDBEventsID.Name].Value;

                    if (_dbEventsDS != null)
                    {
                        DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                        if (dataTable != null)
                        {
                            // Rows.Find looks up by primary key, so the DbEvents table from the
                            // service must have DBEventsID as its key or Find throws.
                            DataRow dataRow = dataTable.Rows.Find(dbEventsID);
                            if (dataRow != null)
                            {
                                string information = (string)dataRow["EventInformation"];

                                // The dialog receives the live DataRow from _dbEventsDS, so its
                                // edits go into the cached set that Save_Retry sends.
                                _frmDbEventRetry.DataRow = dataRow;

                                // Modal: the reload below runs only after the dialog closes.
                                _frmDbEventRetry.ShowDialog(this);
                                this.Refresh();

                                // Reloading fetches fresh rows from the service, replacing any
                                // cached changes not yet saved.
                                ReloadDbEvents();
                            }
                        }
                    }
                }

                // Runs in every case, including when nothing was opened.
                this.SetRetrySolveEnabled();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                // Failures show the Retry failure text set in Translate.
                this.HandleError(ex, _resRetryFailed);
            }
        }

        private void cmdSolve_Click(object sender, EventArgs e)
        {
            // Solving needs a correct daily code first; a wrong code shows a warning and nothing
            // is changed.
            if(TodaysCode())
            {
                Solve();
            }
        }

        /// <summary>
        /// Prompts for a code built from a random number and today's date and returns true only for
        /// an exact numeric match.
        /// </summary>
        private bool TodaysCode()
        {
            Random rand = new Random();
            // Next's upper bound is exclusive, so the random number is 10000–99998 and the code
            // shown is six times that.
            int randNumber = rand.Next(10000, 99999);
            bool approved = false;

            // The bypass flag works once: it is cleared before returning true.
            if (_skipTodaysCode)
            {
                _skipTodaysCode = false;
                return true;
            }

            try
            {
                OpusGlobal OG = OpusGlobal.Instance();

                string message = "Solve and unlock requires Todays Code.\n";
                message += "Please contact Opus Support for Todays Code\n";
                // The prompt shows randNumber * 6; the expected answer is that shown number
                // multiplied by today's OLE Automation date value.
                message += $"Code:{randNumber * 6}";

                // ToOADate returns a double day count whose fraction is the time of day;
                // DateTime.Today has no time part, so the value is a whole number and the answer
                // changes each day.
                double answer = randNumber * 6 * DateTime.Today.ToOADate();

                string userInput = UserMessage.InputBox(this, "Todays Code", message,"", HorizontalAlignment.Left, 165);

                double parsedInput;
                // The typed text is parsed as a double and compared with == to the product, so
                // only the exact value is accepted.
                if (!string.IsNullOrWhiteSpace(userInput) && double.TryParse(userInput, out parsedInput) && answer == parsedInput)
                {
                    approved =  true;
                }
                else
                {
                    UserMessage.ShowWarning("Wrong Code");
                    approved = false;
                }
            }
            catch (Exception)
            {
                // Exceptions are rethrown unchanged, so a failure here reaches the button click
                // handler.
                throw;
            }
            return approved;
        }

        /// <summary>
        /// After confirmation, marks every selected failed event as succeeded and solved, updates
        /// the parent generation row, saves and reloads.
        /// </summary>
        private void Solve()
        {
            try
            {
                string question = "Do you want to solve selected Database event(s)?";
                DialogResult result = UserMessage.ShowWarningQuestion(this, question);
                this.Refresh();
                if (result == DialogResult.Yes)
                {
                    // Events are found through the grid selection and then edited in _dbEventsDS,
                    // because the grid only holds copies.
                    foreach (DataGridViewRow row in dgvDbEvents.SelectedRows)
                    {
                        var dbEventsId = (int)row.Cells[colDBEventsID.Name].Value;
                        bool eventSucceed = (bool)row.Cells[colEventSucceed.Name].Value;
                        // The cast works even without a Status column, because
                        // SetDataBoundControls then fills the cell with DBEventStatus.New.
                        DBEventStatus eventStatus = (DBEventStatus)row.Cells[colDBEventsStatus.Name].Value;
                        // Already succeeded events are skipped, so solving a mixed selection
                        // changes only the failed ones.
                        if (!eventSucceed && _dbEventsDS != null)
                        {
                            DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                            if (dataTable != null)
                            {
                                DataRow dataRow = dataTable.Rows.Find(dbEventsId);
                                if (dataRow != null)
                                {
                                    // Changing the DataRow marks it modified, which is how Save's
                                    // GetChanges finds it; UpdateDbGenerate below then recomputes
                                    // the parent row from the changed events.
                                    dataRow["EventSucceed"] = true;
                                    if (!_skipStatus)
                                    {
                                        // EventSolved is OR-ed in, keeping any other status bits;
                                        // it is written only when the database has the Status
                                        // column.
                                        eventStatus = eventStatus | DBEventStatus.EventSolved;
                                        dataRow["Status"] = eventStatus;
                                    }
                                    // Set DbGenerate row data
                                    UpdateDbGenerate(dataRow);
                                }
                            }
                        }
                    }
                    // Saves before reloading; reversing the order would replace the edited rows
                    // with server data and lose the change.
                    Save_Solve();
                    ReloadDbEvents();
                    this.SetRetrySolveEnabled();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlEx)
            {
                Trace.WriteLine("Exception: " + sqlEx.Message);
                this.HandleError(sqlEx, _resSolveFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex, _resSolveFailed);
            }
        }

        private void cmdUnsolve_Click(object sender, EventArgs e)
        {
            Unsolve();
        }

        /// <summary>
        /// Reverses Solve for each selected event whose status is New or carries EventSolved: the
        /// event goes back to failed and the solved bit is removed.
        /// </summary>
        private void Unsolve()
        {
            try
            {
                string question = "Do you want to unsolve selected Database event(s)?";
                DialogResult result = UserMessage.ShowWarningQuestion(this, question);
                this.Refresh();
                if (result == System.Windows.Forms.DialogResult.Yes)
                {
                    foreach (DataGridViewRow row in dgvDbEvents.SelectedRows)
                    {
                        var dbEventsId = (int)row.Cells[colDBEventsID.Name].Value;
                        bool eventSucceed = (bool)row.Cells[colEventSucceed.Name].Value;
                        DBEventStatus eventStatus = (DBEventStatus)row.Cells[colDBEventsStatus.Name].Value;
                        // A New status qualifies too, so unsolving also marks a New event that had
                        // succeeded as failed.
                        if (eventStatus == DBEventStatus.New || (eventStatus & DBEventStatus.EventSolved) != 0)
                        {
                            if (_dbEventsDS != null)
                            {
                                DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                                if (dataTable != null)
                                {
                                    DataRow dataRow = dataTable.Rows.Find(dbEventsId);
                                    if (dataRow != null)
                                    {
                                        // The modified row is then picked up by Save; the parent
                                        // generation row is recomputed and will usually end in
                                        // Error status.
                                        dataRow["EventSucceed"] = false;
                                        if (!_skipStatus)
                                        {
                                            // Only the EventSolved bit is cleared; other status
                                            // bits stay as they were.
                                            eventStatus = eventStatus & ~DBEventStatus.EventSolved;
                                            dataRow["Status"] = eventStatus;
                                        }
                                        // Set DbGenerate row data
                                        UpdateDbGenerate(dataRow);
                                    }
                                }
                            }
                        }
                    }
                    // As in Solve, the save must come before the reload.
                    Save_Unsolve();
                    ReloadDbEvents();
                    this.SetRetrySolveEnabled();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlEx)
            {
                Trace.WriteLine("Exception: " + sqlEx.Message);
                this.HandleError(sqlEx, _resUnsolveFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex, _resUnsolveFailed);
            }
        }

        private void cmdLock_Click(object sender, EventArgs e)
        {
            Lock();
        }

        /// <summary>
        /// After confirmation, sets Locked on the selected generation row if it is not locked yet,
        /// then saves and reloads.
        /// </summary>
        private void Lock()
        {
            try
            {
                string question = "Do you want to lock selected Database generate(s)?";
                DialogResult result = UserMessage.ShowWarningQuestion(this, question);
                this.Refresh();
                if (result == DialogResult.Yes)
                {
                    // The generation grid is single-select, so this loop handles at most one row.
                    foreach (DataGridViewRow row in dgvDbGenerate.SelectedRows)
                    {
                        var dbGenerateId = (int)row.Cells[colDBGenerateID.Name].Value;
                        bool dbGenerateLocked = (bool)row.Cells[colLocked.Name].Value;
                        if (!dbGenerateLocked && _dbGenerateDS != null)
                        {
                            DataTable dataTable = _dbGenerateDS.Tables["DbGenerate"];
                            if (dataTable != null)
                            {
                                DataRow dataRow = dataTable.Rows.Find(dbGenerateId);
                                if (dataRow != null)
                                {
                                    // The column is written only when the database has it;
                                    // otherwise Save finds nothing to send for this row.
                                    if (!_skipLocked)
                                    {
                                        dataRow["Locked"] = true;
                                    }
                                }
                            }
                        }
                    }
                    // ReloadDbGenerate restores the selection by ID, then the buttons are updated
                    // from the new Locked value.
                    Save_Lock();
                    ReloadDbGenerate();
                    this.SetLockEnabled();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlEx)
            {
                Trace.WriteLine("Exception: " + sqlEx.Message);
                this.HandleError(sqlEx, _resLockFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex, _resLockFailed);
            }
        }

        private void cmdUnlock_Click(object sender, EventArgs e)
        {
            // Unlocking needs the daily code, while locking does not.
            if(TodaysCode())
            {
                Unlock();
                return;
            }
        }

        /// <summary>
        /// Mirror of Lock: clears Locked on the selected generation row if it is locked, then saves
        /// and reloads.
        /// </summary>
        private void Unlock()
        {
            try
            {
                string question = "Do you want to unlock selected Database generate(s)?";
                DialogResult result = UserMessage.ShowWarningQuestion(this, question);
                this.Refresh();
                if (result == DialogResult.Yes)
                {
                    foreach (DataGridViewRow row in dgvDbGenerate.SelectedRows)
                    {
                        var dbGenerateId = (int)row.Cells[colDBGenerateID.Name].Value;
                        bool dbGenerateLocked = (bool)row.Cells[colLocked.Name].Value;
                        // Rows that are already unlocked are skipped.
                        if (dbGenerateLocked && _dbGenerateDS != null)
                        {
                            DataTable dataTable = _dbGenerateDS.Tables["DbGenerate"];
                            if (dataTable != null)
                            {
                                DataRow dataRow = dataTable.Rows.Find(dbGenerateId);
                                if (dataRow != null)
                                {
                                    if (!_skipLocked)
                                    {
                                        dataRow["Locked"] = false;
                                    }
                                }
                            }
                        }
                    }
                    Save_Unlock();
                    ReloadDbGenerate();
                    this.SetLockEnabled();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlEx)
            {
                Trace.WriteLine("Exception: " + sqlEx.Message);
                this.HandleError(sqlEx, _resUnlockFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex, _resUnlockFailed);
            }
        }

        /// <summary>
        /// Passed to the detail dialog as its Save delegate; each wrapper only picks the failure
        /// text that Save shows.
        /// </summary>
        private bool Save_Retry()
        {
            return Save(_resRetryFailed);
        }

        private bool Save_Solve()
        {
            return Save(_resSolveFailed);
        }

        private bool Save_Unsolve()
        {
            return Save(_resUnsolveFailed);
        }

        private bool Save_Lock()
        {
            return Save(_resLockFailed);
        }

        private bool Save_Unlock()
        {
            return Save(_resUnlockFailed);
        }

        /// <summary>
        /// Sends pending changes to the web service, events first, then generation rows, and
        /// returns whether the events part succeeded. A null _dbEventsDS throws, and the exception
        /// path reports it and returns false.
        /// </summary>
        private bool Save(string errorMessage)
        {
            bool OK = false;
            Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            // Blocks the grid handlers during the save; the finally sets the flag to false, not
            // back to its earlier value.
            _updatingData = true;
            try
            {
                OpusGlobal OG = OpusGlobal.Instance();
                
                // Database EVENTS - Store
                if (_dbEventsDS.HasChanges())
                {
                    // GetChanges copies only added, changed or deleted rows, so the service
                    // receives just the edits.
                    DataSet changes = _dbEventsDS.GetChanges();
                    // _skipStatus is passed along so the service call knows whether the Status
                    // column exists.
                    DataSet newerSet = OG.MainWebService.UpdateDbEvents(changes, _skipStatus);
                    if (newerSet != null)
                    {
                        // The returned rows are merged back and AcceptChanges clears the modified
                        // state, so the next HasChanges is false; a null reply leaves the changes
                        // pending.
                        _dbEventsDS.Merge(newerSet);
                        _dbEventsDS.AcceptChanges();
                        OK = true;
                    }
                    else
                    {
                        Trace.WriteLine(errorMessage);
                        this.HandleError(new Exception(errorMessage));
                        OK = false;
                    }
                }
                else
                {
                    OK = true;
                }

                // Generation changes are sent only if the events part succeeded or had nothing to
                // send, so a failed event save also holds back the generation edits.
                if (OK && _dbGenerateDS.HasChanges())
                {
                    DataSet changes = _dbGenerateDS.GetChanges();
                    DataSet newerSet = OG.MainWebService.UpdateDbGenerate(changes, _skipLocked);
                    if (newerSet != null)
                    {
                        _dbGenerateDS.Merge(newerSet);
                        _dbGenerateDS.AcceptChanges();
                    }
                    else
                    {
                        // A failed generation update is reported but does not change the return
                        // value, so OK can still be true.
                        Trace.WriteLine(errorMessage);
                        this.HandleError(new Exception(errorMessage));
                    }
                }
            }
            catch (System.Data.SqlClient.SqlException sqlEx)
            {
                Trace.WriteLine("Exception: " + sqlEx.Message);
                this.HandleError(sqlEx, errorMessage);
                OK = false;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex, errorMessage);
                OK = false;
            }
            finally
            {
                Cursor.Current = oldCursor;
                _updatingData = false;
            }

            // True means the event changes were stored or there were none; callers in this form
            // ignore the result.
            return OK;
        }

        #region Filter
        /// <summary>
        /// Returns a DataTable.Select expression; the empty string selects every row, and the
        /// checked box keeps only failed events (EventSucceed = 0).
        /// </summary>
        private string GetFilter()
        {
            string filter = "";
            if (chkFilterErrors.CheckState == CheckState.Checked)
            {
                filter += String.Format("[EventSucceed] = 0");
            }

            return filter;
        }

        /// <summary>
        /// The toggle darkens the button while it is on and refilters only the event grid from the
        /// cached data, with no service call.
        /// </summary>
        private void chkFilterErrors_CheckedChanged(object sender, EventArgs e)
        {
            if (chkFilterErrors.CheckState == CheckState.Checked)
            {
                chkFilterErrors.BackColor = SystemColors.ControlDark;
            }
            else
            {
                chkFilterErrors.BackColor = Color.Transparent;
            }

            // Rebuilding clears the event selection, so the action buttons keep their earlier
            // state until the next click.
            this.SetDataBoundControls(false, true);
        }
        #endregion Filter

        #endregion Event handlers

        #region DbGenerate

        /// <summary>
        /// Recomputes the parent generation row after an event changed: raises its DB version to
        /// the highest updated version when no events fail, and sets its status to Warning or
        /// Error.
        /// </summary>
        private void UpdateDbGenerate(DataRow dataRowDbEvents)
        {
            // set DataRow
            try
            {
                if (dataRowDbEvents != null)
                {
                    // The event row links to its parent through DBGenerate_ID, which must be the
                    // DbGenerate table's primary key for Find below.
                    var dbGenerateId = (int)dataRowDbEvents["DBGenerate_ID"];

                    DataTable dataTable = _dbGenerateDS.Tables["DbGenerate"];
                    if (dataTable != null)
                    {
                        DataRow dataRow = dataTable.Rows.Find(dbGenerateId);
                        if (dataRow != null)
                        {
                            // Check applicationversion and set to higest number
                            short appVer = (short)dataRow["AppVer"];
                            short dbVer = (short)dataRow["DBVer"];
                            // Same packing as in the grid, e.g. AppVer 6, DBVer 10 gives 60010.
                            var appDbVer = (appVer * 10000) + dbVer;

                            DBGenerateStatus dbGenerateStatus = DBGenerateStatus.New;
                            if (!_skipStatus)
                            {
                                try
                                {
                                    dbGenerateStatus = (DBGenerateStatus)dataRow["Status"];
                                }
                                catch (Exception ex)
                                {
                                    Trace.WriteLine("Exception: " + ex.Message);
                                    // A missing Status column here also turns off status handling
                                    // for every later read and save in this form.
                                    _skipStatus = true;
                                }
                            }

                            // Check if event is OK or not
                            bool dbEventSucceed = (bool)dataRowDbEvents["EventSucceed"];

                            // The grid copy is updated through the selected row, which holds the
                            // parent because events are loaded only for the selected generation
                            // row.
                            DataGridViewRow selectedRowDbGenerate = null;
                            if (dgvDbGenerate.SelectedRows.Count > 0)
                                selectedRowDbGenerate = dgvDbGenerate.SelectedRows[0];

                            // Both values are taken over every loaded event, not just the filtered
                            // ones, so a hidden failed event still counts as an error.
                            int maxDbEventsAppDbVer = this.GetMaxDbEventsAppDbVer();
                            int nErrors = this.GetNumberOfDbEventsErrors();

                            // The version is raised only upward and only with no failing events;
                            // e.g. parent 60010, max 60015, zero errors passes, while one failed
                            // event leaves it at 60010.
                            if (maxDbEventsAppDbVer != -1
                             && nErrors == 0
                             && maxDbEventsAppDbVer > appDbVer)
                            {
                                // Only DBVer changes: with AppVer 6 and max 60015 it becomes 60015
                                // - 60000 = 15. A max from a higher AppVer would give a DBVer of
                                // 10000 or more.
                                var dbVerNew = maxDbEventsAppDbVer - (appVer * 10000);
                                dataRow["DBVer"] = dbVerNew;

                                if (selectedRowDbGenerate != null)
                                {
                                    selectedRowDbGenerate.Cells[colDBGenerateAppDbVer.Name].Value = maxDbEventsAppDbVer;
                                }
                            }

                            // Check DbGenerateStatus
                            if (!_skipStatus)
                            {
                                DBGenerateStatus dbGenerateStatusNew = DBGenerateStatus.New;
                                // Warning when this event succeeded and no event fails; any
                                // failure, here or elsewhere, gives Error.
                                if (dbEventSucceed && nErrors == 0)
                                {
                                    dbGenerateStatusNew = DBGenerateStatus.Warning;
                                }
                                else
                                {
                                    dbGenerateStatusNew = DBGenerateStatus.Error;
                                }

                                // Only a changed status is written, so an unchanged row is not
                                // marked modified and Save does not send it.
                                if (dbGenerateStatusNew != dbGenerateStatus)
                                {
                                    dataRow["Status"] = dbGenerateStatusNew;

                                    if (selectedRowDbGenerate != null)
                                    {
                                        selectedRowDbGenerate.Cells[colDBGenerateStatus.Name].Value = dbGenerateStatusNew;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures here are only traced; the caller continues and saves whatever was
                // changed before the exception.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Returns the highest numeric UpdatedVer among all loaded events, or -1 when there are
        /// none.
        /// </summary>
        private int GetMaxDbEventsAppDbVer()
        {
            int maxDbEventsAppDbVer = -1;
            if (_dbEventsDS != null)
            {
                DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                if (dataTable != null)
                {
                    DataRowCollection dataRows = dataTable.Rows;
                    for (int i = dataRows.Count - 1; i >= 0; i--)
                    {
                        DataRow dataRow = dataRows[i];

                        string updVerStr = "";
                        if (!_skipUpdatedVer)
                        {
                            try
                            {
                                updVerStr = (dataRow["UpdatedVer"] != DBNull.Value ? dataRow["UpdatedVer"].ToString() : "");
                            }
                            catch (Exception ex)
                            {
                                Trace.WriteLine("Exception: " + ex.Message);
                                updVerStr = "n/a";
                                _skipUpdatedVer = true;
                                // A missing column stops the whole scan and sets _skipUpdatedVer,
                                // so the result is whatever was found before.
                                break;
                            }
                        }
                        else
                        {
                            updVerStr = "n/a";
                        }

                        // Empty (DBNull) and "n/a" values are not counted.
                        if (updVerStr != "" && updVerStr != "n/a")
                        {
                            try
                            {
                                // Text that is not a whole number is traced and skipped, so one
                                // bad value does not stop the scan.
                                int updVer = Int32.Parse(updVerStr);
                                if (updVer > maxDbEventsAppDbVer)
                                {
                                    maxDbEventsAppDbVer = updVer;
                                }
                            }
                            catch (Exception ex)
                            {
                                Trace.WriteLine("Exception: " + ex.Message);
                            }
                        }
                    }
                }
            }
            return maxDbEventsAppDbVer;
        }

        /// <summary>
        /// Counts events whose EventSucceed is false in the whole cached table, ignoring the error
        /// filter.
        /// </summary>
        private int GetNumberOfDbEventsErrors()
        {
            var n = 0;
            if (_dbEventsDS != null)
            {
                DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                if (dataTable != null)
                {
                    DataRowCollection dataRows = dataTable.Rows;
                    for (int i = dataRows.Count - 1; i >= 0; i--)
                    {
                        DataRow dataRow = dataRows[i];
                        if (!(bool)dataRow["EventSucceed"]) { n += 1; }
                    }
                }
            }
            return n;
        }

        #endregion DbGenerate

        #region Support Moves
        /// <summary>
        /// Returns the DataRow of the event shown below the given one in the grid, or null at the
        /// end or when the given row is not in the grid. The grid order reflects the current sort
        /// and filter, not the table order.
        /// </summary>
        private DataRow NextClick(DataRow dataRow, bool select)
        {
            DataRow nextDataRow = null;
            try
            {
                DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                if (dataRow != null && dataTable != null)
                {
                    // Let's believe that dataRow is from correct dataTable
                    var dbEventsID = (int)dataRow["DBEventsID"];
                    // A linear search by ID, since the grid has no index from DataRow to grid row.
                    for (int i = 0; i < dgvDbEvents.Rows.Count; i++)
                    {
                        DataGridViewRow thisGridRow = dgvDbEvents.Rows[i];
                        var rowDbEventsID = (int)thisGridRow.Cells[colDBEventsID.Name].Value;
                        if (rowDbEventsID == dbEventsID)
                        {
                            // Get NEXT DataRow
                            if (i + 1 < dgvDbEvents.Rows.Count)
                            {
                                // The neighbour's ID is looked up in the table by primary key;
                                // with select set, the grid selection moves along so the form
                                // follows the dialog.
                                DataGridViewRow nextGridRow = dgvDbEvents.Rows[i + 1];
                                var nextDbEventsID = (int)nextGridRow.Cells[colDBEventsID.Name].Value;
                                nextDataRow = dataTable.Rows.Find(nextDbEventsID);
                                if (select)
                                {
                                    thisGridRow.Selected = false;
                                    nextGridRow.Selected = true;
                                }
                                break;
                            }
                            else
                            {
                                // On the last row nothing moves and null tells the dialog there is
                                // no next event.
                                nextDataRow = null;
                                break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, such as a null _dbEventsDS, is traced and returned as null.
                Trace.WriteLine("Exception: " + ex.Message);
                nextDataRow = null;
            }
            return nextDataRow;
        }

        /// <summary>
        /// Mirror of NextClick moving up one grid row; null on the first row or when the row is not
        /// in the grid.
        /// </summary>
        private DataRow PreviousClick(DataRow dataRow, bool select)
        {
            DataRow previousDataRow = null;
            try
            {
                DataTable dataTable = _dbEventsDS.Tables["DbEvents"];
                if (dataRow != null && dataTable != null)
                {
                    // Let's believe that dataRow is from correct dataTable
                    var dbEventsID = (int)dataRow["DBEventsID"];
                    for (int i = 0; i < dgvDbEvents.Rows.Count; i++)
                    {
                        DataGridViewRow thisGridRow = dgvDbEvents.Rows[i];
                        int rowDbEventsID = (int)thisGridRow.Cells[colDBEventsID.Name].Value;
                        if (rowDbEventsID == dbEventsID)
                        {
                            // Get PREVIOUS DataRow
                            if (i - 1 >= 0)
                            {
                                // The previous grid row may be a different table row than the
                                // previous index in DbEvents, because sorting and filtering change
                                // the grid order.
                                DataGridViewRow previousGridRow = dgvDbEvents.Rows[i - 1];
                                int previousDbEventsID = (int)previousGridRow.Cells[colDBEventsID.Name].Value;
                                previousDataRow = dataTable.Rows.Find(previousDbEventsID);
                                if (select)
                                {
                                    thisGridRow.Selected = false;
                                    previousGridRow.Selected = true;
                                }
                                break;
                            }
                            else
                            {
                                previousDataRow = null;
                                break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                previousDataRow = null;
            }
            return previousDataRow;
        }
        #endregion Support Moves

        #region Translate

        /// <summary>
        /// Sets the form and button captions and the failure texts used by the Save wrappers and
        /// error handlers.
        /// </summary>
        private void Translate()
        {
            try
            {
                this.Text = Properties.Resources.frmDbEventsViewer_Text;
                cmdClose.Text = UI.General.Properties.Resources.cmdClose_Text;
                cmdLock.Text = "&Lock";
                cmdUnlock.Text = "&Unlock";
                cmdRetry.Text = "&Details";
                cmdSolve.Text = "&Solve";
                cmdUnsolve.Text = "U&nsolve";

                // These five strings must be set before any action runs; they start empty in the
                // field declarations.
                _resRetryFailed = "Retry DbEvent failed.";
                _resSolveFailed = "Solve DbEvent(s) failed.";
                _resUnsolveFailed = "Unsolve DbEvent(s) failed.";
                _resLockFailed = "Lock DbGenerate(s) failed.";
                _resUnlockFailed = "Unlock DbGenerate(s) failed.";
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion Translate

        /// <summary>
        /// Ctrl+right-click on the version column opens a prompt to replace a generation row's
        /// packed version, then saves and reloads.
        /// </summary>
        private void dgvDbGenerate_CellMouseUp(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Column index 2 is the packed DbVersion column in the designer's column order.
            if (e.Button == MouseButtons.Right && ModifierKeys == Keys.Control && e.ColumnIndex == 2)
            {
                // Cell 0 is the hidden ID column; index 2 holds an int because the packed version
                // is computed as an int.
                var dbGenerateId = (int)dgvDbGenerate.Rows[e.RowIndex].Cells[0].Value;
                // Casting to int assumes the cell still holds the packed number from
                // SetDataBoundControls.
                var dbVer = (int)dgvDbGenerate.Rows[e.RowIndex].Cells[2].Value;

                var result = UserMessage.InputBox(this, "Choose new db version", "Choose new db version", dbVer.ToString(), HorizontalAlignment.Left);

                int newDbVer;
                if (int.TryParse(result, out newDbVer))
                {
                    if (dbVer != newDbVer)
                    {
                        DataTable dataTable = _dbGenerateDS.Tables["DbGenerate"];
                        if (dataTable != null)
                        {
                            DataRow dataRow = dataTable.Rows.Find(dbGenerateId);
                            if (dataRow != null)
                            {
                                // The number is split back into its two parts, e.g. 60015 gives
                                // AppVer 6 and DBVer 15; integer division drops the remainder.
                                dataRow["AppVer"] = newDbVer / 10000;
                                dataRow["DBVer"] = newDbVer % 10000;
                            }
                        }

                        // Save also sends any pending event changes, and its result is ignored
                        // before the reload.
                        Save("Couldn´t change DB version");
                        ReloadDbGenerate();
                    }
                }
                else
                {
                    // Non-numeric input, including an empty or cancelled prompt, shows this error
                    // and changes nothing.
                    UserMessage.ShowError(result + " is not a valid number");
                }
            }
        }
    }
}
