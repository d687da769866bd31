/*
 * Shows one database event row in read-only fields, lets the user edit EventInformation and retry
 * a failed event, and pages through neighbouring rows supplied by the caller. The constructor
 * stores the row, builds a DBManager and the controls, then sets translated text. Load clears the
 * placeholder text, binds the current row and decides which buttons are usable. The caller injects
 * delegates for saving, table updates and Next/Previous lookups. The _updatingData flag keeps
 * TextChanged from re-evaluating buttons while code, not the user, is filling fields.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.DataAccess;

namespace OPUS.UI.Main
{
    using DBManager = OPUS.DataAccess.DBManager;
    /// <summary>
    /// Handles Database Event Logging and/or First-Aid Retry Event
    /// </summary>
    public partial class frmDbEventRetry : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// True while Clear or Init write to the controls, so txtEventInformation_TextChanged skips
        /// SetButtonsEnabled during those programmatic fills.
        /// </summary>
        private bool _updatingData = false;
        /// <summary>
        /// Row currently displayed; Next and Previous replace it with the row their delegate
        /// returns.
        /// </summary>
        private DataRow _dataRow;
        private DBManager _dbManager;
        /// <summary>
        /// Set once reading Status throws, so later rows skip that read and show status 0; Clear
        /// resets it together with _skipUpdatedVer.
        /// </summary>
        private bool _skipStatus = false;
        private bool _skipUpdatedVer = false;
        private bool _skipRetries = false;

        public DataRow DataRow
        {
            get { return _dataRow; }
            set { _dataRow = value; }
        }

        /// <summary>
        /// Caller-supplied save step; Save_Retry returns its result, or false when none is
        /// assigned.
        /// </summary>
        public delegate bool SaveDelegate();
        private SaveDelegate _save;
        public SaveDelegate Save
        {
            get { return _save; }
            set { _save = value; }
        }

        // Delegate for updated table usage
        public delegate void UpdateDbGenerateDelegate(DataRow dataRow);
        private UpdateDbGenerateDelegate _updateDbGenerate;
        public UpdateDbGenerateDelegate UpdateDbGenerate
        {
            get { return _updateDbGenerate; }
            set { _updateDbGenerate = value; }
        }

        /// <summary>
        /// Called with select false only to test whether a next row exists (a non-null result
        /// enables the button), and with select true on click, where the returned row becomes the
        /// displayed one.
        /// </summary>
        public delegate DataRow NextClickDelegate(DataRow dataRow, bool select);
        private NextClickDelegate _nextClick = null;
        public NextClickDelegate NextClick
        {
            get { return _nextClick; }
            set { _nextClick = value; }
        }

        /// <summary>
        /// Same contract as NextClickDelegate, for the preceding row.
        /// </summary>
        public delegate DataRow PreviousClickDelegate(DataRow dataRow, bool select);
        private PreviousClickDelegate _previousClick = null;
        public PreviousClickDelegate PreviousClick
        {
            get { return _previousClick; }
            set { _previousClick = value; }
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public frmDbEventRetry()
            : this(null)
        { }

        /// <summary>
        /// Constructor
        /// </summary>
        public frmDbEventRetry(DataRow dataRow)
        {
            // May be null through the parameterless constructor; SetDataBoundControls then just
            // clears the fields and SetButtonsEnabled changes nothing.
            _dataRow = dataRow;
            OpusGlobal global = OpusGlobal.Instance();
            // Built from the login info held by the OpusGlobal singleton.
            _dbManager = new DBManager(global.LoginInfo);

            // Must precede Translate, which writes to cmdClose and toolTip.
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// Form load
        /// </summary>
        private void frmDbEventRetry_Load(object sender, EventArgs e)
        {
            // Order matters: Clear removes the designer placeholder text, Init binds the row, and
            // only then can SetButtonsEnabled judge Retry from the bound EventInformation text.
            Clear();
            Init();
            SetButtonsEnabled();
        }

        /// <summary>
        /// Form activated
        /// </summary>
        private void frmDbEventRetry_Activated(object sender, EventArgs e)
        {
            // The information box is editable only for a failed event, so focus goes there for a
            // retry and to Close otherwise.
            if (txtEventInformation.ReadOnly == false)
                txtEventInformation.Focus();
            else
                cmdClose.Focus();
        }

        /// <summary>
        /// Clear
        /// </summary>
        private void Clear()
        {
            try
            {
                _updatingData = true;
                // Fields
                txtDBEventsID.Text = "";
                txtTargetName.Text = "";
                txtEventType.Text = "";
                txtEventSucceed.Text = "";
                txtStatus.Text = "";
                txtErrorMsg.Text = "";
                txtUpdatedVer.Text = "";
                txtRetries.Text = "";
                txtEventInformation.Text = "";
                // Rows affected starts at "0" rather than empty.
                txtRowsAffected.Text = "0";
                _skipStatus = false;
                _skipUpdatedVer = false;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = false;
            }
        }

        /// <summary>
        /// Initializes the dataset, single record 
        /// </summary>
        private void Init()
        {
            Cursor oldCursor = Cursor.Current;
            // The old cursor is restored in finally, including after the early return from the
            // catch block.
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                _updatingData = true;

                OpusGlobal.Instance();

                // For debugging:
                txtDBEventsID.Visible = false;

                //  DataBinding
                SetDataBoundControls();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
                return;
            }
            finally
            {
                Cursor.Current = oldCursor;
                _updatingData = false;
            }
        }

        /// <summary>
        /// Data Binding
        /// </summary>
        protected virtual void SetDataBoundControls()
        {
            try
            {
                // With no row, the form falls back to blank fields.
                if (_dataRow != null)
                {
                    // These direct casts throw if a column is missing or holds another type; the
                    // outer catch reports through HandleError, and controls keep whatever they
                    // held before.
                    int dbEventsID = (int)_dataRow["DBEventsID"];
                    string TargetName = _dataRow["TargetName"].ToString();
                    DBEventType eventType = (DBEventType)_dataRow["EventCode"];
                    bool eventSucceed = (bool)_dataRow["EventSucceed"];
                    // Stays 0 when Status was skipped or unreadable.
                    DBEventStatus status = 0;
                    if (_skipStatus == false)
                    {
                        try
                        {
                            status = (DBEventStatus)_dataRow["Status"];
                        }
                        catch (Exception ex)
                        {
                            Trace.WriteLine("Exception: " + ex.Message);
                            status = 0;
                            _skipStatus = true;
                        }
                    }
                    // Trims, then turns LF into CRLF so the multiline box breaks lines; for
                    // example "a\nb" becomes "a\r\nb".
                    string errorMsg = _dataRow["ErrorMsg"].ToString().Trim().Replace("\n", "\r\n");
                    string updatedVer = ""; ;
                    if (_skipUpdatedVer == false)
                    {
                        try
                        {
                            // DBNull shows as "n/a". If the column read throws, this row shows
                            // "n/a" and later rows skip the read and show an empty string.
                            updatedVer = _dataRow["UpdatedVer"] != DBNull.Value ? _dataRow["UpdatedVer"].ToString() : "n/a";
                        }
                        catch (Exception ex)
                        {
                            Trace.WriteLine("Exception: " + ex.Message);
                            updatedVer = "n/a";
                            _skipUpdatedVer = true;
                        }
                    }
                    // DBNull.ToString gives an empty string, so a null Retries displays blank.
                    string Retries = _dataRow["Retries"].ToString();
                    string eventDescription = _dataRow["EventDescription"].ToString().Trim().Replace("\n", "\r\n");
                    string eventInformation = _dataRow["EventInformation"].ToString().Trim().Replace("\n", "\r\n");
                    // Page
                    txtDBEventsID.Text = dbEventsID.ToString();
                    txtTargetName.Text = TargetName;
                    txtEventType.Text = eventType.ToString();
                    txtEventSucceed.Text = eventSucceed.ToString();
                    txtStatus.Text = status.ToString();
                    txtErrorMsg.Text = errorMsg;
                    txtUpdatedVer.Text = updatedVer;
                    txtRetries.Text = Retries.ToString();
                    txtEventDescription.Text = eventDescription;
                    txtEventInformation.Text = eventInformation;
                }
                else
                {
                    Clear();
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handle Close click
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            // A button click sets the form's DialogResult from the button's own DialogResult
            // (Cancel) before this handler runs, so the result is overwritten. The caller
            // therefore sees OK, whether the dialog was closed by click or by Escape through
            // CancelButton.
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Handle Retry click
        /// </summary>
        private void cmdRetry_Click(object sender, EventArgs e)
        {
            Retry();
        }

        /// <summary>
        /// Retry (frmDbEventRetry.Retry.cs).
        /// </summary>
        partial void Retry();


        // Set buttons state
        private void SetButtonsEnabled()
        {
            try
            {
                // Retry is enabled only for a failed event with non-empty EventInformation, which
                // then becomes editable; succeeded events stay read-only with Retry off.
                if (_dataRow != null)
                {
                    if ((bool) _dataRow["EventSucceed"] == false)
                    {
                        txtEventInformation.ReadOnly = false;
                        // If the user empties the box, TextChanged brings control back here and
                        // Retry is disabled.
                        if (txtEventInformation.Text != "")
                        {
                            cmdRetry.Enabled = true;
                        }
                        else
                        {
                            cmdRetry.Enabled = false;
                        }
                    }
                    else
                    {
                        txtEventInformation.ReadOnly = true;
                        cmdRetry.Enabled = false;
                    }
                    // Without a delegate the navigation button is hidden; with one, a probe call
                    // (select false) decides whether it is enabled.
                    if (_nextClick != null)
                    {
                        cmdNext.Enabled = _nextClick(_dataRow, false) != null ;
                        cmdNext.Visible = true;
                    }
                    else
                    {
                        cmdNext.Enabled = false;
                        cmdNext.Visible = false;
                    }
                    if (_previousClick != null)
                    {
                        cmdPrevious.Enabled = _previousClick(_dataRow, false) != null;
                        cmdPrevious.Visible = true;
                    }
                    else
                    {
                        cmdPrevious.Enabled = false;
                        cmdPrevious.Visible = false;
                    }
                }
            }
            catch (Exception ex)
            {
                // Only traced, so a row with a bad EventSucceed value leaves the button states as
                // they were.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// EventInformation TextChanged
        /// </summary>
        private void txtEventInformation_TextChanged(object sender, EventArgs e)
        {
            // Only user edits reach SetButtonsEnabled; programmatic fills are skipped by the flag.
            if (_updatingData == false)
            {
                SetButtonsEnabled();
            }
        }

        /// <summary>
        /// Handle Save
        /// </summary>
        private bool Save_Retry()
        {
            bool saved = false;

            if (_save != null)
            {
                saved = _save();
            }
            else
            {
                saved = false;
            }
            return saved;
        }

        /// <summary>
        /// Next button click
        /// </summary>
        private void cmdNext_Click(object sender, EventArgs e)
        {
            if (_nextClick != null)
            {
                // select true asks the caller to move to the next row; a null result keeps the
                // current row and fields.
                DataRow newDataRow = _nextClick(_dataRow, true);
                if (newDataRow != null)
                {
                    _dataRow = newDataRow;
                    SetDataBoundControls();
                }
            }
        }

        /// <summary>
        /// Previous button click
        /// </summary>
        private void cmdPrevious_Click(object sender, EventArgs e)
        {
            if (_previousClick != null)
            {
                // Mirrors cmdNext_Click for the preceding row.
                DataRow newDataRow = _previousClick(_dataRow, true);
                if (newDataRow != null)
                {
                    _dataRow = newDataRow;
                    SetDataBoundControls();
                }
            }
        }

        #region Translation
        /// <summary>
        /// Prompt and failure texts; _resRetryDbEvent carries a {0} placeholder for a format
        /// argument.
        /// </summary>
        private string _resRetryDbEvent = "";
        private string _resRetryFailed = "";

        /// <summary>
        /// Translate
        /// </summary>
        private void Translate()
        {
            try
            {
                // Close text and navigation tooltips come from the shared OPUS.UI.General
                // resources; the two messages below are fixed English strings.
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
                toolTip.SetToolTip(cmdNext, OPUS.UI.General.Properties.Resources.ResText_Next);
                toolTip.SetToolTip(cmdPrevious, OPUS.UI.General.Properties.Resources.ResText_Previous);
                _resRetryDbEvent = "Do you want to retry Database event '{0}'?";
                _resRetryFailed = "Retry DbEvent failed.";
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        #endregion
    }
}
