/*
 * Shows a read-only status dialog for the SMS service of the active business, with send and
 * receive results, service details and pause settings. The constructor builds the controls and
 * fills in the translated captions, along with the Yes and No strings used later. On Load, and
 * again on each Refresh click, Reload fetches a DataSet through the main web service and blanks
 * every value field. It then copies the first row of the "SMSSettings" table into the labels.
 * Errors during reload are traced and passed to HandleError instead of propagating out of the
 * event handlers.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using System.Data;


using Infragistics.Win.UltraWinGrid;

using OPUS.Data.Main;
using OPUS.Data;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.UI.Main.Properties;

using OPUS.UI.General;
using static OPUS.DataAccess.DBManager;


namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for frmSMSInfo.
    /// </summary>
    public class frmSMSInfo : OPUS.UI.General.frmBase
    {		
        /// <summary>
        /// Holds the result of the latest web service call. PreInitialize replaces it on every
        /// reload and SetControls reads it, so SetControls shows whatever the last successful fetch
        /// returned.
        /// </summary>
        private DataSet _dsSMSInfo = null;	

        private OpusGroupBox grpSetup;	
        private OpusGroupBox grpPause;
        private OpusLabel lblPauseFrom;	
        private OpusLabel txtPauseTo;
        private OpusLabel txtPauseFrom;
        private OpusLabel txtVersion;
        private OpusLabel lblVersion;
        private OpusLabel lblStartTime;
        private OpusLabel txtStartTime;
        private OpusLabel lblEndTime;
        private OpusLabel txtEndTime;
        private OpusLabel txtPollingInterval;
        private OpusLabel lblPollingInterval;
        private OpusLabel txtComputerName;
        private OpusLabel lblComputerName;
        private OpusLabel txtSmsMode;
        private OpusLabel lblSmsMode;
        private OpusButton cmdClose;
        private OpusGroupBox grpStatus;
        private OpusTextBox txtProcessResult;
        private OpusLabel lblNoOfSMSToSend;
        private OpusLabel txtNoOfSMSToSend;
        private OpusLabel lblNoOfSMSSent;
        private OpusLabel lblProcessDate;
        private OpusLabel txtProcessDate;
        private OpusLabel lblProcessResult;
        private OpusLabel txtFailDate;
        private OpusLabel lblFailDate;
        private OpusLabel txtBlocked;
        private OpusLabel txtNoOfSMSSent;
        private OpusButton cmdRefresh;
        private OpusLabel lblPauseTo;
        private OpusLabel lblPauseNight;
        private OpusLabel lblPauseSun;
        private OpusLabel lblPauseSat;
        private OpusLabel txtPauseSat;
        private OpusLabel txtPauseNight;
        private OpusLabel txtPauseSun;
        private OpusLabel lblTestMode;
        private OpusLabel txtTestMode;
        private OpusTextBox txtSMSSettingsID;        

        //resource strings
        private string _resYes = "";
        /// <summary>
        /// Localized Yes and No texts used for the pause and test-mode flags; they stay empty until
        /// Translate has run.
        /// </summary>
        private string _resNo = "";       

        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        public frmSMSInfo()
        {            
            InitializeComponent();
            // Translate runs after InitializeComponent because it writes to controls that only
            // exist once the designer code has created them; it also fills _resYes and _resNo
            // before the first Load uses them.
            Translate();
        }
        #endregion Constructor

        #region Initialize      
        /// <summary>
        /// Load form
        /// </summary>
        private void frmSMSInfo_Load(object sender, EventArgs e)
        {
            Reload();
            // Focus goes to the Close button so that Enter or Escape right after opening dismisses
            // the dialog.
            cmdClose.Select();
        }

        private void Reload()
        {
            Cursor oldCursor = Cursor.Current;
            // The wait cursor is shown during the web service round trip, and the finally block
            // restores the previous cursor even when loading fails.
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // Fetching comes before Clear, so if the web service call throws, the fields keep
                // the values from the previous load rather than being blanked.
                PreInitialize();
                Clear();
                PostInitialize();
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

        private void Clear()
        {
            txtSMSSettingsID.Text = "";
            txtProcessDate.Text = "";
            txtFailDate.Text = "";
            txtProcessResult.Text = "";
            txtNoOfSMSToSend.Text = "";
            txtNoOfSMSSent.Text = "";
            txtVersion.Text = "";
            txtStartTime.Text = "";
            txtEndTime.Text = "";
            txtSmsMode.Text = "";
            txtComputerName.Text = "";
            txtPollingInterval.Text = "";
            txtPauseSat.Text = "";
            txtPauseNight.Text = "";
            txtPauseSun.Text = "";
            txtPauseFrom.Text = "";
            txtPauseTo.Text = "";
            txtTestMode.Text = "";
            // The blocked warning stays hidden unless SetControls finds the Blocked column set to
            // true.
            txtBlocked.Visible = false;
        }
      
        private void PreInitialize()
        {
            try
            {                
                OpusGlobal instance = OpusGlobal.Instance();
                // The business whose settings are requested is the globally active one, identified
                // by its ActorID.
                int businessID = instance.ActiveBusiness.ActorID;
                _dsSMSInfo = instance.MainWebService.GetSMSSettingsAndSMSServiceByBusinessID(businessID);               
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                // Rethrows so that Reload's catch reports the failure through HandleError.
                throw (ex);
            }
        }

        private void PostInitialize()
        {
            try
            {               
                SetControls();

                // hide smsSettingsID
                txtSMSSettingsID.Visible = false ;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw (ex);
            }
        }

        private void SetControls()
        {
            try
            {
                // Only the first row of "SMSSettings" is used. If the DataSet is null or the table
                // has no rows, every field keeps the empty text left by Clear.
                if (_dsSMSInfo != null)
                {
                    DataTable tableSMSSettings = _dsSMSInfo.Tables["SMSSettings"];
                    if (tableSMSSettings.Rows.Count > 0)
                    {
                        DataRow row = tableSMSSettings.Rows[0];

                        // Each column is read with a DBNull check, so a database null becomes a C#
                        // null, or false for the flag columns, instead of failing the cast.
                        int? smsSettingsID = row["SMSSettingsID"] != DBNull.Value ? (int?)row["SMSSettingsID"] : null;
                        int? businessID = row["Business_ID"] != DBNull.Value ? (int?)row["Business_ID"] : null;
                        DateTime? created = row["Created"] != DBNull.Value ? (DateTime?)row["Created"] : null;
                        int? useSMS = row["UseSMS"] != DBNull.Value ? (short?)row["UseSMS"] : null;
                        bool? isOn = useSMS == 1 ? true : false;
                        DateTime? processTime = row["ProcessTime"] != DBNull.Value ? (DateTime?)row["ProcessTime"] : null;
                        string processResult = row["ProcessResult"] != DBNull.Value ? (string)row["ProcessResult"] : null;
                        int? noOfSentSMS = row["NoOfSentSMS"] != DBNull.Value ? (int?)row["NoOfSentSMS"] : null;
                        bool isBlocked = row["Blocked"] != DBNull.Value ? (bool)row["Blocked"] : false; //isBlocked
                        DateTime? fromDate = row["FromDate"] != DBNull.Value ? (DateTime?)row["FromDate"] : null;

                        // fails time
                        DateTime? processDate = row["GWProcessTime"] != DBNull.Value ? (DateTime?)row["GWProcessTime"] : null;
                        DateTime? failDate = row["GWFailTime"] != DBNull.Value ? (DateTime?)row["GWFailTime"] : null;

                        int? noOfSMSToSend = row["NoOfSMSToSend"] != DBNull.Value ? (int?)row["NoOfSMSToSend"] : null;
                        short? handleSMSReminder = row["HandleSMSReminder"] != DBNull.Value ? (short?)row["HandleSMSReminder"] : null;
                        int? smsServiceID = row["SMSServiceID"] != DBNull.Value ? (int?)row["SMSServiceID"] : null;

                        DateTime? startProcessTime = row["StartProcessTime"] != DBNull.Value ? (DateTime?)row["StartProcessTime"] : null;
                        DateTime? endProcessTime = row["EndProcessTime"] != DBNull.Value ? (DateTime?)row["EndProcessTime"] : null;
                        string version = row["Version"] != DBNull.Value ? (string)row["Version"] : null;

                        // A null mode column falls back to SMS_Mode.None, which is displayed with
                        // the general "None" resource text.
                        OPUS.Main.SMS_Mode smsMode = row["SMSMode"] != DBNull.Value ? (OPUS.Main.SMS_Mode)row["SMSMode"] : OPUS.Main.SMS_Mode.None;
                        // Like the other fields here, IsInTestMode, PauseOnSat, PauseOnSun and
                        // PauseAtNight are checked for DBNull, and a null in any of them is
                        // shown as No.
                        bool isInTestMode = row["IsInTestMode"] != DBNull.Value ? (bool)row["IsInTestMode"] : false;
                        string computerName = row["ComputerName"] != DBNull.Value ? (string)row["ComputerName"] : null;
                        // The column is read as a short and widened to int? for display.
                        int? pollingInterval = row["PollingInterval"] != DBNull.Value ? (short?)row["PollingInterval"] : null;
                        bool pauseOnSat = row["PauseOnSat"] != DBNull.Value ? (bool)row["PauseOnSat"] : false;
                        bool pauseOnSun = row["PauseOnSun"] != DBNull.Value ? (bool)row["PauseOnSun"] : false;
                        bool pauseAtNight = row["PauseAtNight"] != DBNull.Value ? (bool)row["PauseAtNight"] : false;

                        string pauseFromTime = row["PauseFromTime"] != DBNull.Value ? (string)row["PauseFromTime"] : null;
                        string pauseToTime = row["PauseToTime"] != DBNull.Value ? (string)row["PauseToTime"] : null;

                        //SMSSettings
                        txtSMSSettingsID.Text = (smsSettingsID.HasValue ? smsSettingsID.ToString() : "n/a");
                        // Only the date part is shown. For example, a GWProcessTime of 5 March
                        // 14:30 shows just the short date for 5 March, in the current culture. A
                        // null value shows "-".
                        txtProcessDate.Text = processDate.HasValue ? processDate.Value.ToShortDateString() : "-";
                        txtFailDate.Text = failDate.HasValue ? failDate.Value.ToShortDateString() : "-";
                        // A null result gives an empty box rather than a placeholder, unlike the
                        // "n/a" used for the service fields.
                        txtProcessResult.Text = (processResult != null ? processResult.ToString() : "");
                        // A null count displays as "0", so a missing value looks the same as an
                        // empty queue.
                        txtNoOfSMSToSend.Text = (noOfSMSToSend.HasValue ? noOfSMSToSend.ToString() : "0");
                        txtNoOfSMSSent.Text = (noOfSentSMS.HasValue ? noOfSentSMS.ToString() : "0");

                        //SMSService
                        txtVersion.Text = (version != null ? version.ToString() : "n/a");
                        // Unlike the status dates, service start and end show both date and time,
                        // joined by a space, using the culture's short date and long time formats.
                        txtStartTime.Text = (startProcessTime.HasValue ? startProcessTime.Value.ToShortDateString() + " " + startProcessTime.Value.ToLongTimeString() : "n/a");
                        txtEndTime.Text = (endProcessTime.HasValue ? endProcessTime.Value.ToShortDateString() + " " + endProcessTime.Value.ToLongTimeString() : "n/a");
                        // Calls the static ToString(SMS_Mode) overload below, which maps the mode
                        // to localized text rather than the enum name.
                        txtSmsMode.Text = ToString(smsMode);
                        txtComputerName.Text = (computerName != null ? computerName.ToString() : "n/a");
                        txtPollingInterval.Text = (pollingInterval.HasValue ? pollingInterval.ToString() : "n/a");

                        //Pause settings
                        txtPauseSat.Text = pauseOnSat ? _resYes : _resNo;
                        txtPauseSun.Text = pauseOnSun ? _resYes : _resNo;
                        txtPauseNight.Text = pauseAtNight ? _resYes : _resNo;
                        // The from and to time rows are enabled only when night pause is on, so
                        // their values appear greyed out otherwise.
                        lblPauseFrom.Enabled = pauseAtNight;
                        lblPauseTo.Enabled = pauseAtNight;
                        txtPauseFrom.Enabled = pauseAtNight;
                        txtPauseTo.Enabled = pauseAtNight;
                        // A null or empty pause time is shown as "-".
                        txtPauseFrom.Text = (!String.IsNullOrEmpty(pauseFromTime) ? pauseFromTime.ToString() : "-");
                        txtPauseTo.Text = (!String.IsNullOrEmpty(pauseToTime) ? pauseToTime.ToString() : "-");
                        txtTestMode.Text = isInTestMode ? _resYes : _resNo;
                        txtBlocked.Visible = isBlocked; //isBlocked
                    }                                        
                }
            }
            catch (Exception ex)
            {
                // Exceptions here are handled locally, so they do not reach the catch blocks in
                // PostInitialize or Reload.
                this.HandleError(ex);
            }                     
        }

        /// <summary>
        /// Key down
        /// </summary>
        private void frmSMSInfo_keyDown(object sender, KeyEventArgs e)
        {            
            if (e.KeyCode == Keys.F1)
            {
                // F1 opens context help for this dialog, passing the form and its help identifier
                // to HelpActivator.
                HelpActivator.ShowHelp(this, "133");
            }
        }       
        #endregion Initialize

        #region Event handling
        /// <summary>
        /// Close button clicked.
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            // Sets DialogResult to OK before closing. Because CancelButton is cmdClose, pressing
            // Escape runs this same handler.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void cmdRefresh_Click(object sender, EventArgs e)
        {
            // Runs the full fetch, clear and fill sequence again, so the counters and dates
            // reflect the current server state.
            Reload();            
        }
        #endregion Event handling

        #region Functions       
        /// <summary>
        /// Maps a mode to display text. None uses the shared general resource and the other three
        /// modes use this form's own resources. Any value outside the four known members yields an
        /// empty string.
        /// </summary>
        private static string ToString(OPUS.Main.SMS_Mode smsMode)
        {
            string returnValue = "";
            switch (smsMode)
            {                
                case OPUS.Main.SMS_Mode.None:
                    returnValue = OPUS.UI.General.Properties.Resources.ResText_None_;
                    break;
                case OPUS.Main.SMS_Mode.Automatic:
                    returnValue = Properties.Resources.frmSMSInfo_SmsMode_Automatic;
                    break;
                case OPUS.Main.SMS_Mode.Paused:
                    returnValue = Properties.Resources.frmSMSInfo_SmsMode_Paused;
                    break;
                case OPUS.Main.SMS_Mode.Manual:
                    returnValue = Properties.Resources.frmSMSInfo_SmsMode_Manual;
                    break;
                default:
                    returnValue = "";
                    break;
            }

            return returnValue;
        }
        #endregion Functions

        #region Translate
        /// <summary>
        /// Sets every caption from resources and appends ":" to the field labels. Any exception is
        /// only traced, which leaves the designer's default texts on controls that were not
        /// reached.
        /// </summary>
        public override void Translate()
        {            
            try
            {
                // text property
                this.Text = Properties.Resources.frmSMSInfo_Text;
                // labels
                grpSetup.Text = Properties.Resources.frmSMSInfo_grpSetup_Text;
                lblProcessDate.Text = Properties.Resources.frmSMSInfo_lblProcessDate_Text + ":";
                lblFailDate.Text = Properties.Resources.frmSMSInfo_lblFailDate_Text + ":";
                lblProcessResult.Text = Properties.Resources.frmSMSInfo_lblProcessResult_Text + ":";
                lblNoOfSMSToSend.Text = Properties.Resources.frmSMSInfo_lblNoOfSMSToSend_Text + ":";
                lblNoOfSMSSent.Text = Properties.Resources.frmSMSInfo_lblNoOfSMSSent_Text + ":";
                grpStatus.Text = OPUS.UI.General.Properties.Resources.ResText_Status;
                lblVersion.Text = OPUS.UI.General.Properties.Resources.ResText_Version + ":";
                lblStartTime.Text = Properties.Resources.frmSMSInfo_lblStartTime_Text + ":";
                lblEndTime.Text = Properties.Resources.frmSMSInfo_lblEndTime_Text + ":";
                lblSmsMode.Text = Properties.Resources.frmSMSInfo_lblSmsMode_Text + ":";
                lblComputerName.Text = OPUS.UI.General.Properties.Resources.ResText_ComputerName + ":";
                lblPollingInterval.Text = Properties.Resources.frmSMSInfo_lblPollingInterval_Text + ":";
                grpPause.Text = Properties.Resources.frmSMSInfo_grpPause_Text;
                lblPauseSat.Text = Properties.Resources.frmSMSInfo_chkPauseSat_Text + ":";
                lblPauseNight.Text = Properties.Resources.frmSMSInfo_chkPauseNight_Text + ":";
                lblPauseSun.Text = Properties.Resources.frmSMSInfo_chkPauseSun_Text + ":";
                lblPauseFrom.Text = Properties.Resources.frmSMSInfo_lblPauseFrom_Text + ":";
                lblPauseTo.Text = Properties.Resources.frmSMSInfo_lblPauseTo_Text + ":";
                lblTestMode.Text = Properties.Resources.frmSMSInfo_chkTest_Text + ":";
                // The blocked warning gets its text here, but its visibility is controlled only by
                // SetControls and Clear.
                txtBlocked.Text = Properties.Resources.frmSMSInfo_lblBlocked_Text;
                // tooltip
                this.toolTip.SetToolTip(this.cmdRefresh, OPUS.UI.General.Properties.Resources.cmdRefresh_Text);
                // cmd button
                this.cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
                // resources
                _resYes = OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_Yes);
                _resNo = OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_No);         
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        #endregion Translate

        #region Windows Form Designer generated code
        /// <summary>
        /// Creates and lays out the controls with placeholder texts that Translate and SetControls
        /// overwrite. It also wires the Load, KeyDown and button click handlers that drive the
        /// whole form.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSMSInfo));
            this.grpSetup = new OPUS.UI.General.OpusGroupBox();
            this.txtTestMode = new OPUS.UI.General.OpusLabel();
            this.lblTestMode = new OPUS.UI.General.OpusLabel();
            this.grpPause = new OPUS.UI.General.OpusGroupBox();
            this.txtPauseNight = new OPUS.UI.General.OpusLabel();
            this.txtPauseSun = new OPUS.UI.General.OpusLabel();
            this.txtPauseSat = new OPUS.UI.General.OpusLabel();
            this.lblPauseNight = new OPUS.UI.General.OpusLabel();
            this.lblPauseSun = new OPUS.UI.General.OpusLabel();
            this.lblPauseSat = new OPUS.UI.General.OpusLabel();
            this.lblPauseTo = new OPUS.UI.General.OpusLabel();
            this.lblPauseFrom = new OPUS.UI.General.OpusLabel();
            this.txtPauseTo = new OPUS.UI.General.OpusLabel();
            this.txtPauseFrom = new OPUS.UI.General.OpusLabel();
            this.txtVersion = new OPUS.UI.General.OpusLabel();
            this.lblVersion = new OPUS.UI.General.OpusLabel();
            this.txtBlocked = new OPUS.UI.General.OpusLabel();
            this.lblStartTime = new OPUS.UI.General.OpusLabel();
            this.txtStartTime = new OPUS.UI.General.OpusLabel();
            this.lblEndTime = new OPUS.UI.General.OpusLabel();
            this.txtEndTime = new OPUS.UI.General.OpusLabel();
            this.txtPollingInterval = new OPUS.UI.General.OpusLabel();
            this.lblPollingInterval = new OPUS.UI.General.OpusLabel();
            this.txtComputerName = new OPUS.UI.General.OpusLabel();
            this.lblComputerName = new OPUS.UI.General.OpusLabel();
            this.txtSmsMode = new OPUS.UI.General.OpusLabel();
            this.lblSmsMode = new OPUS.UI.General.OpusLabel();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.grpStatus = new OPUS.UI.General.OpusGroupBox();
            this.txtSMSSettingsID = new OPUS.UI.General.OpusTextBox();
            this.txtNoOfSMSSent = new OPUS.UI.General.OpusLabel();
            this.txtProcessResult = new OPUS.UI.General.OpusTextBox();
            this.lblNoOfSMSToSend = new OPUS.UI.General.OpusLabel();
            this.txtNoOfSMSToSend = new OPUS.UI.General.OpusLabel();
            this.lblNoOfSMSSent = new OPUS.UI.General.OpusLabel();
            this.lblProcessDate = new OPUS.UI.General.OpusLabel();
            this.txtProcessDate = new OPUS.UI.General.OpusLabel();
            this.lblProcessResult = new OPUS.UI.General.OpusLabel();
            this.txtFailDate = new OPUS.UI.General.OpusLabel();
            this.lblFailDate = new OPUS.UI.General.OpusLabel();
            this.cmdRefresh = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSetup.SuspendLayout();
            this.grpPause.SuspendLayout();
            this.grpStatus.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpSetup
            // 
            this.grpSetup.Controls.Add(this.txtTestMode);
            this.grpSetup.Controls.Add(this.lblTestMode);
            this.grpSetup.Controls.Add(this.grpPause);
            this.grpSetup.Controls.Add(this.txtVersion);
            this.grpSetup.Controls.Add(this.lblVersion);
            this.grpSetup.Controls.Add(this.txtBlocked);
            this.grpSetup.Controls.Add(this.lblStartTime);
            this.grpSetup.Controls.Add(this.txtStartTime);
            this.grpSetup.Controls.Add(this.lblEndTime);
            this.grpSetup.Controls.Add(this.txtEndTime);
            this.grpSetup.Controls.Add(this.txtPollingInterval);
            this.grpSetup.Controls.Add(this.lblPollingInterval);
            this.grpSetup.Controls.Add(this.txtComputerName);
            this.grpSetup.Controls.Add(this.lblComputerName);
            this.grpSetup.Controls.Add(this.txtSmsMode);
            this.grpSetup.Controls.Add(this.lblSmsMode);
            this.grpSetup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSetup.Location = new System.Drawing.Point(6, 197);
            this.grpSetup.Name = "grpSetup";
            this.grpSetup.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpSetup.Size = new System.Drawing.Size(382, 322);
            this.grpSetup.TabIndex = 1;
            this.grpSetup.TabStop = false;
            this.grpSetup.Text = "Status SMS-tjänst";
            // 
            // txtTestMode
            // 
            this.txtTestMode.BorderColor = System.Drawing.Color.Black;
            this.txtTestMode.BorderWidth = 1;
            this.txtTestMode.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtTestMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtTestMode.ForeColor = System.Drawing.Color.Navy;
            this.txtTestMode.Location = new System.Drawing.Point(248, 275);
            this.txtTestMode.Name = "txtTestMode";
            this.txtTestMode.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTestMode.Size = new System.Drawing.Size(53, 15);
            this.txtTestMode.TabIndex = 14;
            this.txtTestMode.Text = "Yes/No";
            // 
            // lblTestMode
            // 
            this.lblTestMode.BorderColor = System.Drawing.Color.Black;
            this.lblTestMode.BorderWidth = 1;
            this.lblTestMode.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTestMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTestMode.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTestMode.Location = new System.Drawing.Point(8, 275);
            this.lblTestMode.Name = "lblTestMode";
            this.lblTestMode.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTestMode.Size = new System.Drawing.Size(210, 17);
            this.lblTestMode.TabIndex = 13;
            this.lblTestMode.Text = "Testläge, inga SMS kommer att skickas:";
            // 
            // grpPause
            // 
            this.grpPause.Controls.Add(this.txtPauseNight);
            this.grpPause.Controls.Add(this.txtPauseSun);
            this.grpPause.Controls.Add(this.txtPauseSat);            
            this.grpPause.Controls.Add(this.lblPauseNight);
            this.grpPause.Controls.Add(this.lblPauseSun);
            this.grpPause.Controls.Add(this.lblPauseSat);
            this.grpPause.Controls.Add(this.lblPauseTo);
            this.grpPause.Controls.Add(this.lblPauseFrom);
            this.grpPause.Controls.Add(this.txtPauseTo);
            this.grpPause.Controls.Add(this.txtPauseFrom);
            this.grpPause.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpPause.Location = new System.Drawing.Point(8, 145);
            this.grpPause.Name = "grpPause";
            this.grpPause.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpPause.Size = new System.Drawing.Size(368, 120);
            this.grpPause.TabIndex = 12;
            this.grpPause.TabStop = false;
            this.grpPause.Text = "Pausa skicka och ta emot";
            // 
            // txtPauseNight
            // 
            this.txtPauseNight.BorderColor = System.Drawing.Color.Black;
            this.txtPauseNight.BorderWidth = 1;
            this.txtPauseNight.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPauseNight.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPauseNight.ForeColor = System.Drawing.Color.Navy;
            this.txtPauseNight.Location = new System.Drawing.Point(248, 60);
            this.txtPauseNight.Name = "txtPauseNight";
            this.txtPauseNight.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPauseNight.Size = new System.Drawing.Size(53, 15);
            this.txtPauseNight.TabIndex = 5;
            this.txtPauseNight.Text = "Yes/No";
            // 
            // txtPauseSun
            // 
            this.txtPauseSun.BorderColor = System.Drawing.Color.Black;
            this.txtPauseSun.BorderWidth = 1;
            this.txtPauseSun.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPauseSun.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPauseSun.ForeColor = System.Drawing.Color.Navy;
            this.txtPauseSun.Location = new System.Drawing.Point(248, 40);
            this.txtPauseSun.Name = "txtPauseSun";
            this.txtPauseSun.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPauseSun.Size = new System.Drawing.Size(53, 15);
            this.txtPauseSun.TabIndex = 3;
            this.txtPauseSun.Text = "Yes/No";
            // 
            // txtPauseSat
            // 
            this.txtPauseSat.BorderColor = System.Drawing.Color.Black;
            this.txtPauseSat.BorderWidth = 1;
            this.txtPauseSat.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPauseSat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPauseSat.ForeColor = System.Drawing.Color.Navy;
            this.txtPauseSat.Location = new System.Drawing.Point(248, 20);
            this.txtPauseSat.Name = "txtPauseSat";
            this.txtPauseSat.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPauseSat.Size = new System.Drawing.Size(53, 15);
            this.txtPauseSat.TabIndex = 1;
            this.txtPauseSat.Text = "Yes/No";
            // 
            // lblPauseNight
            // 
            this.lblPauseNight.BorderColor = System.Drawing.Color.Black;
            this.lblPauseNight.BorderWidth = 1;
            this.lblPauseNight.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPauseNight.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPauseNight.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPauseNight.Location = new System.Drawing.Point(8, 60);
            this.lblPauseNight.Name = "lblPauseNight";
            this.lblPauseNight.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPauseNight.Size = new System.Drawing.Size(190, 17);
            this.lblPauseNight.TabIndex = 4;
            this.lblPauseNight.Text = "Nattetid:";
            // 
            // lblPauseSun
            // 
            this.lblPauseSun.BorderColor = System.Drawing.Color.Black;
            this.lblPauseSun.BorderWidth = 1;
            this.lblPauseSun.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPauseSun.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPauseSun.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPauseSun.Location = new System.Drawing.Point(8, 40);
            this.lblPauseSun.Name = "lblPauseSun";
            this.lblPauseSun.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPauseSun.Size = new System.Drawing.Size(190, 17);
            this.lblPauseSun.TabIndex = 2;
            this.lblPauseSun.Text = "Söndagar:";
            // 
            // lblPauseSat
            // 
            this.lblPauseSat.BorderColor = System.Drawing.Color.Black;
            this.lblPauseSat.BorderWidth = 1;
            this.lblPauseSat.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPauseSat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPauseSat.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPauseSat.Location = new System.Drawing.Point(8, 20);
            this.lblPauseSat.Name = "lblPauseSat";
            this.lblPauseSat.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPauseSat.Size = new System.Drawing.Size(190, 17);
            this.lblPauseSat.TabIndex = 0;
            this.lblPauseSat.Text = "Lördagar:";
            // 
            // lblPauseTo
            // 
            this.lblPauseTo.BorderColor = System.Drawing.Color.Black;
            this.lblPauseTo.BorderWidth = 1;
            this.lblPauseTo.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPauseTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPauseTo.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPauseTo.Location = new System.Drawing.Point(8, 100);
            this.lblPauseTo.Name = "lblPauseTo";
            this.lblPauseTo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPauseTo.Size = new System.Drawing.Size(190, 17);
            this.lblPauseTo.TabIndex = 8;
            this.lblPauseTo.Text = "Paus nattetid till (klockslag):";
            // 
            // lblPauseFrom
            // 
            this.lblPauseFrom.BorderColor = System.Drawing.Color.Black;
            this.lblPauseFrom.BorderWidth = 1;
            this.lblPauseFrom.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPauseFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPauseFrom.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPauseFrom.Location = new System.Drawing.Point(8, 80);
            this.lblPauseFrom.Name = "lblPauseFrom";
            this.lblPauseFrom.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPauseFrom.Size = new System.Drawing.Size(190, 17);
            this.lblPauseFrom.TabIndex = 6;
            this.lblPauseFrom.Text = "Paus nattetid från (klockslag):";
            // 
            // txtPauseTo
            // 
            this.txtPauseTo.BorderColor = System.Drawing.Color.Black;
            this.txtPauseTo.BorderWidth = 1;
            this.txtPauseTo.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPauseTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPauseTo.ForeColor = System.Drawing.Color.Navy;
            this.txtPauseTo.Location = new System.Drawing.Point(248, 100);
            this.txtPauseTo.Name = "txtPauseTo";
            this.txtPauseTo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPauseTo.Size = new System.Drawing.Size(40, 15);
            this.txtPauseTo.TabIndex = 9;
            this.txtPauseTo.Text = "06:00";
            // 
            // txtPauseFrom
            // 
            this.txtPauseFrom.BorderColor = System.Drawing.Color.Black;
            this.txtPauseFrom.BorderWidth = 1;
            this.txtPauseFrom.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPauseFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPauseFrom.ForeColor = System.Drawing.Color.Navy;
            this.txtPauseFrom.Location = new System.Drawing.Point(248, 80);
            this.txtPauseFrom.Name = "txtPauseFrom";
            this.txtPauseFrom.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPauseFrom.Size = new System.Drawing.Size(40, 15);
            this.txtPauseFrom.TabIndex = 7;
            this.txtPauseFrom.Text = "00:00";
            // 
            // txtVersion
            // 
            this.txtVersion.BorderColor = System.Drawing.Color.Black;
            this.txtVersion.BorderWidth = 1;
            this.txtVersion.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtVersion.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtVersion.ForeColor = System.Drawing.Color.Navy;
            this.txtVersion.Location = new System.Drawing.Point(248, 20);
            this.txtVersion.Name = "txtVersion";
            this.txtVersion.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtVersion.Size = new System.Drawing.Size(110, 15);
            this.txtVersion.TabIndex = 1;
            this.txtVersion.Text = "<Version>";
            // 
            // lblVersion
            // 
            this.lblVersion.BorderColor = System.Drawing.Color.Black;
            this.lblVersion.BorderWidth = 1;
            this.lblVersion.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblVersion.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblVersion.Location = new System.Drawing.Point(8, 20);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblVersion.Size = new System.Drawing.Size(210, 17);
            this.lblVersion.TabIndex = 0;
            this.lblVersion.Text = "Version:";
            // 
            // txtBlocked
            // 
            this.txtBlocked.BorderColor = System.Drawing.Color.Black;
            this.txtBlocked.BorderWidth = 1;
            this.txtBlocked.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtBlocked.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtBlocked.ForeColor = System.Drawing.Color.Red;
            this.txtBlocked.Location = new System.Drawing.Point(8, 300);
            this.txtBlocked.Name = "txtBlocked";
            this.txtBlocked.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtBlocked.Size = new System.Drawing.Size(324, 13);
            this.txtBlocked.TabIndex = 15;
            this.txtBlocked.Text = "SMS tjänsten är blockerad av SMS-operatören";
            // 
            // lblStartTime
            // 
            this.lblStartTime.BorderColor = System.Drawing.Color.Black;
            this.lblStartTime.BorderWidth = 1;
            this.lblStartTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblStartTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblStartTime.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblStartTime.Location = new System.Drawing.Point(8, 40);
            this.lblStartTime.Name = "lblStartTime";
            this.lblStartTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblStartTime.Size = new System.Drawing.Size(210, 17);
            this.lblStartTime.TabIndex = 2;
            this.lblStartTime.Text = "Senaste status start:";
            // 
            // txtStartTime
            // 
            this.txtStartTime.BorderColor = System.Drawing.Color.Black;
            this.txtStartTime.BorderWidth = 1;
            this.txtStartTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtStartTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtStartTime.ForeColor = System.Drawing.Color.Navy;
            this.txtStartTime.Location = new System.Drawing.Point(248, 40);
            this.txtStartTime.Name = "txtStartTime";
            this.txtStartTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtStartTime.Size = new System.Drawing.Size(120, 15);
            this.txtStartTime.TabIndex = 3;
            this.txtStartTime.Text = "20070606 13:07:10";
            // 
            // lblEndTime
            // 
            this.lblEndTime.BorderColor = System.Drawing.Color.Black;
            this.lblEndTime.BorderWidth = 1;
            this.lblEndTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblEndTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEndTime.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblEndTime.Location = new System.Drawing.Point(8, 60);
            this.lblEndTime.Name = "lblEndTime";
            this.lblEndTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblEndTime.Size = new System.Drawing.Size(210, 17);
            this.lblEndTime.TabIndex = 4;
            this.lblEndTime.Text = "Senaste status slut:";
            // 
            // txtEndTime
            // 
            this.txtEndTime.BorderColor = System.Drawing.Color.Black;
            this.txtEndTime.BorderWidth = 1;
            this.txtEndTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtEndTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtEndTime.ForeColor = System.Drawing.Color.Navy;
            this.txtEndTime.Location = new System.Drawing.Point(248, 60);
            this.txtEndTime.Name = "txtEndTime";
            this.txtEndTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtEndTime.Size = new System.Drawing.Size(120, 15);
            this.txtEndTime.TabIndex = 5;
            this.txtEndTime.Text = "20070606 13:07:20";
            // 
            // txtPollingInterval
            // 
            this.txtPollingInterval.BorderColor = System.Drawing.Color.Black;
            this.txtPollingInterval.BorderWidth = 1;
            this.txtPollingInterval.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtPollingInterval.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtPollingInterval.ForeColor = System.Drawing.Color.Navy;
            this.txtPollingInterval.Location = new System.Drawing.Point(248, 120);
            this.txtPollingInterval.Name = "txtPollingInterval";
            this.txtPollingInterval.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPollingInterval.Size = new System.Drawing.Size(110, 15);
            this.txtPollingInterval.TabIndex = 11;
            this.txtPollingInterval.Text = "<PollingInterval>";
            // 
            // lblPollingInterval
            // 
            this.lblPollingInterval.BorderColor = System.Drawing.Color.Black;
            this.lblPollingInterval.BorderWidth = 1;
            this.lblPollingInterval.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPollingInterval.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPollingInterval.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPollingInterval.Location = new System.Drawing.Point(8, 120);
            this.lblPollingInterval.Name = "lblPollingInterval";
            this.lblPollingInterval.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPollingInterval.Size = new System.Drawing.Size(210, 17);
            this.lblPollingInterval.TabIndex = 10;
            this.lblPollingInterval.Text = "Intervall för skicka och ta emot (minuter):";
            // 
            // txtComputerName
            // 
            this.txtComputerName.BorderColor = System.Drawing.Color.Black;
            this.txtComputerName.BorderWidth = 1;
            this.txtComputerName.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtComputerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtComputerName.ForeColor = System.Drawing.Color.Navy;
            this.txtComputerName.Location = new System.Drawing.Point(248, 100);
            this.txtComputerName.Name = "txtComputerName";
            this.txtComputerName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtComputerName.Size = new System.Drawing.Size(110, 15);
            this.txtComputerName.TabIndex = 9;
            this.txtComputerName.Text = "<ComputerName>";
            // 
            // lblComputerName
            // 
            this.lblComputerName.BorderColor = System.Drawing.Color.Black;
            this.lblComputerName.BorderWidth = 1;
            this.lblComputerName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblComputerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblComputerName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblComputerName.Location = new System.Drawing.Point(8, 100);
            this.lblComputerName.Name = "lblComputerName";
            this.lblComputerName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblComputerName.Size = new System.Drawing.Size(210, 17);
            this.lblComputerName.TabIndex = 8;
            this.lblComputerName.Text = "Computer name:";
            // 
            // txtSmsMode
            // 
            this.txtSmsMode.BorderColor = System.Drawing.Color.Black;
            this.txtSmsMode.BorderWidth = 1;
            this.txtSmsMode.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtSmsMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtSmsMode.ForeColor = System.Drawing.Color.Navy;
            this.txtSmsMode.Location = new System.Drawing.Point(248, 80);
            this.txtSmsMode.Name = "txtSmsMode";
            this.txtSmsMode.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtSmsMode.Size = new System.Drawing.Size(110, 15);
            this.txtSmsMode.TabIndex = 7;
            this.txtSmsMode.Text = "<SmsMode>";
            // 
            // lblSmsMode
            // 
            this.lblSmsMode.BorderColor = System.Drawing.Color.Black;
            this.lblSmsMode.BorderWidth = 1;
            this.lblSmsMode.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblSmsMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSmsMode.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblSmsMode.Location = new System.Drawing.Point(8, 80);
            this.lblSmsMode.Name = "lblSmsMode";
            this.lblSmsMode.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblSmsMode.Size = new System.Drawing.Size(210, 17);
            this.lblSmsMode.TabIndex = 6;
            this.lblSmsMode.Text = "Tjänstens läge:";
            // 
            // cmdClose
            // 
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.Location = new System.Drawing.Point(289, 525);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 3;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // grpStatus
            // 
            this.grpStatus.Controls.Add(this.txtSMSSettingsID);
            this.grpStatus.Controls.Add(this.txtNoOfSMSSent);
            this.grpStatus.Controls.Add(this.txtProcessResult);
            this.grpStatus.Controls.Add(this.lblNoOfSMSToSend);
            this.grpStatus.Controls.Add(this.txtNoOfSMSToSend);
            this.grpStatus.Controls.Add(this.lblNoOfSMSSent);
            this.grpStatus.Controls.Add(this.lblProcessDate);
            this.grpStatus.Controls.Add(this.txtProcessDate);
            this.grpStatus.Controls.Add(this.lblProcessResult);
            this.grpStatus.Controls.Add(this.txtFailDate);
            this.grpStatus.Controls.Add(this.lblFailDate);
            this.grpStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.grpStatus.Location = new System.Drawing.Point(6, 5);
            this.grpStatus.Name = "grpStatus";
            this.grpStatus.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpStatus.Size = new System.Drawing.Size(382, 185);
            this.grpStatus.TabIndex = 0;
            this.grpStatus.TabStop = false;
            this.grpStatus.Text = "Status";
            // 
            // txtSMSSettingsID
            // 
            this.errorProvider.SetAllowEmpty(txtSMSSettingsID, true);
            this.errorProvider.SetFieldType(txtSMSSettingsID, FieldType.AlfaNum_NoSpace);
            this.txtSMSSettingsID.Location = new System.Drawing.Point(248, 0);
            this.errorProvider.SetMaxSize(txtSMSSettingsID, 50);
            this.errorProvider.SetMinSize(txtSMSSettingsID, 0);
            this.txtSMSSettingsID.Name = "txtSMSSettingsID";
            this.txtSMSSettingsID.ReadOnly = true;
            this.txtSMSSettingsID.Size = new System.Drawing.Size(105, 20);
            this.txtSMSSettingsID.TabIndex = 0;
            this.txtSMSSettingsID.TabStop = false;
            this.txtSMSSettingsID.Text = "<SMSSettingsID>";
            // 
            // txtNoOfSMSSent
            // 
            this.txtNoOfSMSSent.BorderColor = System.Drawing.Color.Black;
            this.txtNoOfSMSSent.BorderWidth = 1;
            this.txtNoOfSMSSent.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtNoOfSMSSent.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtNoOfSMSSent.ForeColor = System.Drawing.Color.Navy;
            this.txtNoOfSMSSent.Location = new System.Drawing.Point(248, 155);
            this.txtNoOfSMSSent.Name = "txtNoOfSMSSent";
            this.txtNoOfSMSSent.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtNoOfSMSSent.Size = new System.Drawing.Size(42, 17);
            this.txtNoOfSMSSent.TabIndex = 9;
            this.txtNoOfSMSSent.Text = "<No>";
            // 
            // txtProcessResult
            // 
            this.txtProcessResult.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(txtProcessResult, true);
            this.txtProcessResult.BackColor = System.Drawing.SystemColors.Window;
            this.txtProcessResult.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(txtProcessResult, FieldType.Missing);
            this.txtProcessResult.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtProcessResult.ForeColor = System.Drawing.Color.Navy;
            this.txtProcessResult.Location = new System.Drawing.Point(8, 87);
            this.txtProcessResult.MaxLength = 0;
            this.errorProvider.SetMaxSize(txtProcessResult, 0);
            this.errorProvider.SetMinSize(txtProcessResult, 0);
            this.txtProcessResult.Multiline = true;
            this.txtProcessResult.Name = "txtProcessResult";
            this.txtProcessResult.ReadOnly = true;
            this.txtProcessResult.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtProcessResult.Size = new System.Drawing.Size(368, 41);
            this.txtProcessResult.TabIndex = 5;
            this.txtProcessResult.TabStop = false;
            // 
            // lblNoOfSMSToSend
            // 
            this.lblNoOfSMSToSend.BorderColor = System.Drawing.Color.Black;
            this.lblNoOfSMSToSend.BorderWidth = 1;
            this.lblNoOfSMSToSend.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblNoOfSMSToSend.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNoOfSMSToSend.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblNoOfSMSToSend.Location = new System.Drawing.Point(8, 135);
            this.lblNoOfSMSToSend.Name = "lblNoOfSMSToSend";
            this.lblNoOfSMSToSend.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblNoOfSMSToSend.Size = new System.Drawing.Size(238, 19);
            this.lblNoOfSMSToSend.TabIndex = 6;
            this.lblNoOfSMSToSend.Text = "Antal meddelanden som väntar på att skickas:";
            // 
            // txtNoOfSMSToSend
            // 
            this.txtNoOfSMSToSend.BorderColor = System.Drawing.Color.Black;
            this.txtNoOfSMSToSend.BorderWidth = 1;
            this.txtNoOfSMSToSend.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtNoOfSMSToSend.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtNoOfSMSToSend.ForeColor = System.Drawing.Color.Navy;
            this.txtNoOfSMSToSend.Location = new System.Drawing.Point(248, 135);
            this.txtNoOfSMSToSend.Name = "txtNoOfSMSToSend";
            this.txtNoOfSMSToSend.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtNoOfSMSToSend.Size = new System.Drawing.Size(42, 17);
            this.txtNoOfSMSToSend.TabIndex = 7;
            this.txtNoOfSMSToSend.Text = "<No>";
            // 
            // lblNoOfSMSSent
            // 
            this.lblNoOfSMSSent.BorderColor = System.Drawing.Color.Black;
            this.lblNoOfSMSSent.BorderWidth = 1;
            this.lblNoOfSMSSent.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblNoOfSMSSent.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNoOfSMSSent.Location = new System.Drawing.Point(8, 155);
            this.lblNoOfSMSSent.Name = "lblNoOfSMSSent";
            this.lblNoOfSMSSent.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblNoOfSMSSent.Size = new System.Drawing.Size(210, 17);
            this.lblNoOfSMSSent.TabIndex = 8;
            this.lblNoOfSMSSent.Text = "Antal skickade SMS:";
            // 
            // lblProcessDate
            // 
            this.lblProcessDate.BorderColor = System.Drawing.Color.Black;
            this.lblProcessDate.BorderWidth = 1;
            this.lblProcessDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblProcessDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblProcessDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblProcessDate.Location = new System.Drawing.Point(8, 25);
            this.lblProcessDate.Name = "lblProcessDate";
            this.lblProcessDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblProcessDate.Size = new System.Drawing.Size(210, 17);
            this.lblProcessDate.TabIndex = 0;
            this.lblProcessDate.Text = "Senaste datum för skicka och ta emot:";
            // 
            // txtProcessDate
            // 
            this.txtProcessDate.BorderColor = System.Drawing.Color.Black;
            this.txtProcessDate.BorderWidth = 1;
            this.txtProcessDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtProcessDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtProcessDate.ForeColor = System.Drawing.Color.Navy;
            this.txtProcessDate.Location = new System.Drawing.Point(248, 24);
            this.txtProcessDate.Name = "txtProcessDate";
            this.txtProcessDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtProcessDate.Size = new System.Drawing.Size(105, 17);
            this.txtProcessDate.TabIndex = 1;
            this.txtProcessDate.Text = "<ProcessDate>";
            // 
            // lblProcessResult
            // 
            this.lblProcessResult.BorderColor = System.Drawing.Color.Black;
            this.lblProcessResult.BorderWidth = 1;
            this.lblProcessResult.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblProcessResult.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblProcessResult.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblProcessResult.Location = new System.Drawing.Point(8, 70);
            this.lblProcessResult.Name = "lblProcessResult";
            this.lblProcessResult.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblProcessResult.Size = new System.Drawing.Size(321, 17);
            this.lblProcessResult.TabIndex = 4;
            this.lblProcessResult.Text = "Senaste resultat för skicka och ta emot:";
            // 
            // txtFailDate
            // 
            this.txtFailDate.BorderColor = System.Drawing.Color.Black;
            this.txtFailDate.BorderWidth = 1;
            this.txtFailDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.txtFailDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.txtFailDate.ForeColor = System.Drawing.Color.Navy;
            this.txtFailDate.Location = new System.Drawing.Point(248, 48);
            this.txtFailDate.Name = "txtFailDate";
            this.txtFailDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtFailDate.Size = new System.Drawing.Size(105, 17);
            this.txtFailDate.TabIndex = 3;
            this.txtFailDate.Text = "<FailDate>";
            // 
            // lblFailDate
            // 
            this.lblFailDate.BorderColor = System.Drawing.Color.Black;
            this.lblFailDate.BorderWidth = 1;
            this.lblFailDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFailDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFailDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFailDate.Location = new System.Drawing.Point(8, 45);
            this.lblFailDate.Name = "lblFailDate";
            this.lblFailDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFailDate.Size = new System.Drawing.Size(210, 17);
            this.lblFailDate.TabIndex = 2;
            this.lblFailDate.Text = "Senaste datum för uppstått fel:";
            // 
            // cmdRefresh
            // 
            this.cmdRefresh.BackColor = System.Drawing.Color.Transparent;
            this.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdRefresh.DockingControl = null;
            this.cmdRefresh.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdRefresh.Image = global::OPUS.UI.Main.Properties.Resources.Refresh;
            this.cmdRefresh.Location = new System.Drawing.Point(251, 525);
            this.cmdRefresh.Name = "cmdRefresh";
            this.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdRefresh.Size = new System.Drawing.Size(32, 32);
            this.cmdRefresh.TabIndex = 2;
            this.cmdRefresh.UseVisualStyleBackColor = false;
            this.cmdRefresh.Click += new System.EventHandler(this.cmdRefresh_Click);
            // 
            // frmSMSInfo
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(394, 568);
            this.Controls.Add(this.cmdRefresh);
            this.Controls.Add(this.grpSetup);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpStatus);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSMSInfo";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "SMS Information";
            this.Load += new System.EventHandler(this.frmSMSInfo_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmSMSInfo_keyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSetup.ResumeLayout(false);
            this.grpPause.ResumeLayout(false);
            this.grpStatus.ResumeLayout(false);
            this.grpStatus.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion		     
    }
}
