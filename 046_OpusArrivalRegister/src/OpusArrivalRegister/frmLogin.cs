/*
 * A login dialog lets the user pick a SQL Server instance and database, enter a password and
 * choose a business. It closes with DialogResult.OK only when a test connection opens, the
 * password matches a stored setting and both license checks pass. Server and database texts are
 * bound to application settings, so the last choice reappears next time and is saved whenever the
 * form closes. Most steps write into the shared OpusGlobal.Instance().LoginInfo, whose
 * ConnectionString then drives the test connection and the permission query. Servers load when the
 * form loads or on the first button, databases and businesses on their own buttons, and picking a
 * different server empties the database list.
 */
using System;
using System.Diagnostics;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Data.SqlClient;
using OPUS.UI.General;
using OPUS.General;
using System.ServiceProcess;
using OPUS.Global;
using OPUS.DataAccess;
using System.Collections.Generic;
using OpusArrivalRegister.Properties;
using My;

namespace OpusArrivalRegister
{
    public class frmLogin : frmBase
    {
        /// <summary>
        /// Order matters: the culture is set before controls are built and translated, bindings are
        /// added before the texts are copied from settings, and focus is chosen last from whatever
        /// text the settings supplied.
        /// </summary>
        public frmLogin()
        {
            SetCulture();
            InitializeComponent();

            //Databindings
            cboDatabase.DataBindings.Add(new Binding("Text", Settings.Default, "frmLogin_cboDatabase_Text", true, DataSourceUpdateMode.OnPropertyChanged));
            // With OnPropertyChanged, each edit to either combo's Text is pushed straight into
            // Settings.Default, so SaveSettings on close persists whatever is showing at that
            // moment.
            cboServers.DataBindings.Add(new Binding("Text", Settings.Default, "frmLogin_cboServers_Text", true, DataSourceUpdateMode.OnPropertyChanged));
            // Copies the saved values in directly so that SetControls, called at the end of the
            // constructor, already sees them.
            cboDatabase.Text = Settings.Default.frmLogin_cboDatabase_Text;
            cboServers.Text = Settings.Default.frmLogin_cboServers_Text;

            //Translate
            Translate();

            // Set Control focus
            SetControls();
        }
        /// <summary>
        /// Raised while the server list is reloaded and while cboServers_SelectedIndexChanged
        /// works; that handler saves the earlier value and restores it in its finally block, so
        /// nested changes leave it as they found it.
        /// </summary>
        private bool _updatingData;


        #region Private

        #region Procedures
        /// <summary>
        /// Focuses the first empty field in server, then database, then password order, so a user
        /// whose server and database came back from settings lands on the password box.
        /// </summary>
        private void SetControls()
        {
            if (cboServers.Text.Trim() == "")
            {
                cboServers.Select();
            }
            else if (cboDatabase.Text.Trim() == "")
            {
                cboDatabase.Select();
            }
            else
            {
                txtPassword.Select();
            }
        }

        /// <summary>
        /// Forces both the UI and the formatting culture of the current thread to the Swedish
        /// culture from the shared helper, whatever the machine's regional settings; the resource
        /// lookups in Translate follow CurrentUICulture.
        /// </summary>
        private void SetCulture()
        {
            System.Globalization.CultureInfo ci = null;
            ci = OPUS.General.Functions.GetCultureInfo(OPUS.Main.OpusCountry.Sweden);
            System.Threading.Thread.CurrentThread.CurrentUICulture = ci;
            System.Threading.Thread.CurrentThread.CurrentCulture = ci;
        }
        #endregion procedures

        #region Event Handling
        private void LoadSettings()
        {
            cboServers.Text = cboServers.Text.Trim();
        }

        /// <summary>
        /// Runs before the form is first shown; the server list is replaced here, but GetServers
        /// keeps the remembered name selected when it appears in the new list.
        /// </summary>
        private void frmLogin_Load(object sender, EventArgs e)
        {
            try
            {
                LoadSettings();
                GetServers();
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                HandleError(ex);
            }
        }
        /// <summary>
        /// Runs on every close, Cancel and OK alike, so the bound server and database texts are
        /// saved either way.
        /// </summary>
        private void frmLogin_FormClosing(object sender, FormClosingEventArgs e)
        {
            SaveSettings();
        }

        private void SaveSettings()
        {
            Settings.Default.Save();
        }
        #endregion Event Handling

        #endregion Private

        #region Public

        #region Public Variables
        #endregion ~Public Variables

        #region Public Procedures
        /// <summary>
        /// Remembers the trimmed server text before LoadSqlServers empties the combo, then
        /// reselects it. Example: saved text "SRV1" and a list containing "srv1" selects that
        /// entry; a list without it falls back to index 0; an empty list leaves the text blank.
        /// Changing SelectedIndex can raise cboServers_SelectedIndexChanged, which may clear the
        /// database list.
        /// </summary>
        private void GetServers()
        {
            Cursor oldCursor = this.Cursor; 
            this.Cursor = Cursors.WaitCursor;
            _updatingData = true;

            try
            {
                string serverName = cboServers.Text.Trim();
                _updatingData = true;

                LoadSqlServers(cboServers);
                _updatingData = false;

                if (cboServers.Items.Count > 0)
                {
                    // Uses an exact, case-insensitive match on the displayed name. Index 0 is
                    // the first server in the list, not the previous choice.
                    int pos = cboServers.FindStringExact(serverName);
                    if (pos != -1)
                    {
                        cboServers.SelectedIndex = pos;
                    }
                    else
                    {
                        cboServers.SelectedIndex = 0;
                    }
                }
                else
                {
                    // No instances were found: text and selection are both cleared so no stale
                    // name remains.
                    cboServers.Text = "";
                    cboServers.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                this.Cursor = oldCursor;
                Trace.Write("Exception: " + ex.Message);
                this.HandleError(ex);
            }

            // The cursor is restored both in the catch and here, so it comes back whether or not
            // loading throws.
            this.Cursor = oldCursor;
        }

        /// <summary>
        /// Public, so other code can fill any combo with the instance list. DataSource is cleared
        /// before Items.Clear because WinForms refuses to edit Items while a data source is bound;
        /// when SmoFunctions.GetServers throws, the combo stays empty and the error goes to
        /// HandleError.
        /// </summary>
        public void LoadSqlServers(ComboBox comboBox)
        {
            try
            {
                comboBox.DataSource = null;
                comboBox.Items.Clear();
                comboBox.Text = "";

                var servers = SmoFunctions.GetServers();
                if (servers != null && servers.Count > 0)
                {
                    // The designer sets Sorted to true, and WinForms does not let a sorted combo
                    // take a DataSource, so sorting is switched off first and the list keeps the
                    // order SmoFunctions returns.
                    comboBox.Sorted = false;
                    comboBox.DataSource = servers;
                    // Items show their DisplayedName property and SelectedValue yields their ID;
                    // the rest of the form reads only the combo's Text.
                    comboBox.DisplayMember = "DisplayedName";
                    comboBox.ValueMember = "ID";
                }
            }
            catch (Exception ex)
            {
                Trace.Write("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Replaces the designer's English captions with resource strings for the current UI
        /// culture; if a lookup throws, the exception is only traced and captions from that one
        /// onward keep their designer text.
        /// </summary>
        private void Translate()
        {
            //Translation
            try
            {
                this.Text = string.Format("{0} {1}", My.Resources.Resources.OpusArrivalRegister, OPUS.UI.General.Properties.Resources.ResText_Login);
                lblServer.Text = OPUS.UI.General.Properties.Resources.ResText_Server + ":";
                lblDatabase.Text = OPUS.UI.General.Properties.Resources.ResText_Database + ":";
                lblPassword.Text = My.Resources.Resources.OpusArrivalRegisterLogIn; 
                cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdExit_Text;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }


        #endregion ~Public Procedures

        #region Event Handling Public
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // The caller sees DialogResult.Cancel; FormClosing still runs and saves the settings.
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
        private void cmdGetServers_Click(object sender, EventArgs e)
        {
            GetServers();
        }
        private void cmdOk_Click(object sender, EventArgs e)
        {
            Ok();
        }

        //Connection
        SqlConnection _sqlConnection;
        /// <summary>
        /// _sqlConnection holds the test connection opened by OpenConnection; _isLoggedIn records
        /// whether that Open succeeded and is reset to false at the start of every attempt.
        /// </summary>
        private bool _isLoggedIn;
        /// <summary>
        /// Opens a connection with the global LoginInfo's ConnectionString purely as a test. A
        /// SqlException is traced and rethrown, so it reaches the catch in Ok and ends the attempt
        /// without a message box; any other exception stops here, leaving _isLoggedIn false.
        /// </summary>
        private void OpenConnection()
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                _isLoggedIn = false;
                _sqlConnection = new SqlConnection();
                _sqlConnection.ConnectionString = opusGlobal.LoginInfo.ConnectionString; 
                _sqlConnection.Open();
                _isLoggedIn = true;
                
            }
            catch (SqlException ex)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                throw;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Copies server and database from the combos into the global LoginInfo, test-opens a
        /// connection, then checks the password and the licenses, in that order. Only when all pass
        /// is DialogResult set to OK and the form closed; a password mismatch shows the
        /// login-failed message with the server name. When the connection cannot be opened,
        /// LoginInfo is replaced by a fresh instance, dropping the server and database just set.
        /// </summary>
        private void Ok()
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                if (opusGlobal.LoginInfo == null)
                {
                    opusGlobal.LoginInfo = new LoginInfo();
                }

                //Get from form controls
                opusGlobal.LoginInfo.ServerInstanceName = cboServers.Text.Trim();
                opusGlobal.LoginInfo.DatabaseName = cboDatabase.Text.Trim();

                //Login info
                this.Cursor = Cursors.WaitCursor;
                OpenConnection();
                // Reached only when OpenConnection returns normally; a rethrown SqlException skips
                // this line, and the catch below resets the cursor instead.
                this.Cursor = Cursors.Default;
                if (_isLoggedIn)
                {
                    if (_sqlConnection.State == ConnectionState.Open)
                    {
                        // The test connection is closed before the password and license checks
                        // run.
                        _sqlConnection.Close();

                        // The typed password is trimmed here and again in CheckPassword, so
                        // leading or trailing spaces are ignored.
                        if (CheckPassword(txtPassword.Text.Trim()))
                        {
                            // When CheckLicense returns false the form stays open and this method
                            // shows no message.
                            if (CheckLicense())
                            {
                                this.DialogResult = DialogResult.OK;
                                this.Close();
                            }
                        }
                        else
                        {
                            UserMessage.ShowError(this, string.Format(global::My.Resources.Resources.resLoginFailed, opusGlobal.LoginInfo.ServerInstanceName));
                        }
                    }
                    else
                    {
                        opusGlobal.LoginInfo = new LoginInfo();
                        UserMessage.ShowError(this, string.Format(global::My.Resources.Resources.resLoginFailed, opusGlobal.LoginInfo.ServerInstanceName));
                    }
                }
                else
                {
                    // OpenConnection failed without a SqlException: the login info is reset and no
                    // message is shown.
                    opusGlobal.LoginInfo = new LoginInfo();
                }
            }
            catch (Exception exc)
            {
                this.Cursor = Cursors.Default;
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", exc.Message));
            }
        }

        /// <summary>
        /// Compares the selected text with the server name last stored in the global LoginInfo,
        /// which this handler does not update itself. When they differ, the error mark on the
        /// server combo is removed, the database list and text are emptied so a database from
        /// another server cannot remain, and focus moves to the database combo.
        /// </summary>
        private void cboServers_SelectedIndexChanged(object sender, EventArgs e)
        {
            //Distribute Action
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            if (opusGlobal.LoginInfo == null)
            {
                opusGlobal.LoginInfo = new LoginInfo();
            }

            if (opusGlobal.LoginInfo.ServerInstanceName == "" || opusGlobal.LoginInfo.ServerInstanceName != cboServers.Text.Trim())
            {
                bool isDirty = _updatingData;
                _updatingData = true;
                try
                {
                    this.Refresh();
                    // The mark is cleared only when a non-empty server is chosen and an error is
                    // currently shown.
                    if (cboServers.Text.Trim() != "" && this.ErrorProvider.GetError(cboServers) != "")
                    {
                        this.ErrorProvider.SetError(cboServers, "");
                    }

                    // Clear Database items if new
                    if (cboDatabase.Items.Count > 0)
                    {
                        cboDatabase.Items.Clear();
                        cboDatabase.SelectedIndex = -1;
                    }
                    cboDatabase.Text = "";

                    cboDatabase.Select();

                }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                    this.HandleError(exc);
                }
                finally
                {
                    _updatingData = isDirty;
                }
            }
        }

        private void cmdGetDatabases_Click(object sender, EventArgs e)
        {
            GetDatabases(false);
        }

        /// <summary>
        /// Fetches database names through DBManager with the given LoginInfo, which is the shared
        /// global instance, so switching Pooling off here stays in effect for later connections
        /// built from it. An empty server name or a null result from GetDBs yields an empty list,
        /// never null.
        /// </summary>
        private List<string> GetDatabases(LoginInfo loginInfo)
        {
            var returnDB = new List<string>();

            if (loginInfo.ServerInstanceName != "")
            {
                if (loginInfo.Pooling == true)
                {
                    loginInfo.Pooling = false;
                }

                DBManager dbManager = new DBManager(loginInfo);
                string[] tempDatabases = null;
                tempDatabases = dbManager.GetDBs();
                
                if (tempDatabases != null)
                {
                    returnDB.AddRange(tempDatabases);
                }
            }
            else
            {
                System.Diagnostics.Trace.WriteLine("Warning: No DbServer.");
            }

            return returnDB;
        }


        /// <summary>
        /// Refills cboDatabase for the current server text, storing that name in the global
        /// LoginInfo first, and returns true only when at least one name was found. With silent
        /// false, an empty list or error 18456 asks the _resDatabaseLoginFailed question, error 53
        /// reports a missing server and other SQL errors show the message and number; with silent
        /// true all of these are only traced.
        /// </summary>
        private bool GetDatabases(bool silent)
        {
            bool returnValue = false;

            // Uses Cursor.Current rather than the form's Cursor, and restores it in the finally
            // block even when an exception escapes.
            Cursor oldCursor = Cursor.Current; 
            Cursor.Current = Cursors.WaitCursor;
            
            try
            {
                if (cboDatabase.Items.Count > 0)
                {
                    cboDatabase.Items.Clear();
                }
                cboDatabase.Text = "";

                string serverName = cboServers.Text.Trim();
                // An empty server name skips the lookup, leaving an empty list and a false result
                // with no message.
                if (serverName != "")
                {
                    try
                    {
                        OpusGlobal opusGlobal = OpusGlobal.Instance();
                        if (opusGlobal.LoginInfo == null)
                        {
                            opusGlobal.LoginInfo = new LoginInfo();
                        }

                        opusGlobal.LoginInfo.ServerInstanceName = serverName;

                        var returnDB = GetDatabases(opusGlobal.LoginInfo);
                        if (returnDB.Count > 0)
                        {
                            cboDatabase.Items.AddRange(returnDB.ToArray());
                            returnValue = true;
                        }
                        else if(!silent)
                        {
                            //DB is NULL check for error
                            string messageDetail = string.Format(global::My.Resources.Resources._resDatabaseLoginFailed, serverName);

                            DialogResult dr = OPUS.UI.General.UserMessage.ShowQuestion(this, messageDetail);
                            this.Refresh();
                            if (dr == DialogResult.Yes)
                            {
                                SelectDatabases();
                            }
                        }
                    }
                    catch (SqlException ex)
                    {
                        System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));

                        if (!silent)
                        {
                            //SqlServer login failed
                            if (ex.Number == 18456)
                            {
                                string messageDetail = string.Format(global::My.Resources.Resources._resDatabaseLoginFailed, serverName);

                                DialogResult dr = OPUS.UI.General.UserMessage.ShowQuestion(this, messageDetail);
                                this.Refresh();
                                if (dr == DialogResult.Yes)
                                {
                                    SelectDatabases();
                                }
                            }
                            else
                            {
                                string messageDetail = "";

                                //SQL network instance
                                if (ex.Number == 53)
                                {
                                    messageDetail = string.Format(global::My.Resources.Resources._resDatabaseServerDoesNotExist, serverName);
                                }
                                else
                                {
                                    messageDetail = string.Format(global::My.Resources.Resources._resDatabaseConnectionFailed, serverName, ex.Message, ex.Number);
                                }

                                OPUS.UI.General.UserMessage.ShowError(this, messageDetail);
                                this.Refresh();
                            }
                        }

                    }
                    catch (Exception exc)
                    {
                        System.Diagnostics.Trace.WriteLine("Exception(5): " + exc.Message);

                        if (!silent)
                        {
                            this.HandleError(exc);
                        }
                    }
                }

                if (cboDatabase.Items.Count > 0)
                {
                    // Looks for an item with empty text; when none exists the first name in the
                    // list is selected, which raises cboDatabase_SelectedIndexChanged and stores
                    // that name in LoginInfo.
                    int pos = cboDatabase.FindStringExact("");
                    if (pos != -1)
                    {
                        cboDatabase.SelectedIndex = pos;
                    }
                    else
                    {
                        cboDatabase.SelectedIndex = 0;
                    }
                }
                else
                {
                    cboDatabase.Text = "";
                    cboDatabase.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception(6): " + exc.Message);

                this.HandleError(exc);
            }
            finally
            {
                Cursor.Current = oldCursor;
            }

            return returnValue;
        }

        private bool SelectDatabases()
        {
            bool returnValue = true;

            return returnValue;
        }

        private bool SelectDatabases(bool loginSqlDirect)
        {
            bool returnValue = false;

            return returnValue;
        }

        /// <summary>
        /// Keeps the global LoginInfo.DatabaseName equal to the trimmed database text whenever the
        /// selection changes; it requires LoginInfo to be non-null already.
        /// </summary>
        private void cboDatabase_SelectedIndexChanged(object sender, EventArgs e)
        {
            //Distribute Action

            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (opusGlobal.LoginInfo.DatabaseName == "" || opusGlobal.LoginInfo.DatabaseName != cboDatabase.Text.Trim())
            {
                opusGlobal.LoginInfo.DatabaseName = cboDatabase.Text.Trim();
            }
        }

        /// <summary>
        /// Syncs server and database from the combos into the global LoginInfo before the business
        /// list is loaded, then selects value 0 and calls the selection handler directly so
        /// BusinessID is refreshed even if setting SelectedValue raised no event.
        /// </summary>
        private void cmdGetBusiness_Click(object sender, EventArgs e)
        {
            string serverName = cboServers.Text.Trim();

            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (opusGlobal.LoginInfo == null)
            {
                opusGlobal.LoginInfo = new LoginInfo();
            }

            opusGlobal.LoginInfo.ServerInstanceName = serverName;

            if (opusGlobal.LoginInfo.DatabaseName == "" || opusGlobal.LoginInfo.DatabaseName != cboDatabase.Text.Trim())
            {
                opusGlobal.LoginInfo.DatabaseName = cboDatabase.Text.Trim();
            }

            LoadComboBox.LoadCboBusiness(ref this.cboBusiness, true, false);
            cboBusiness.SelectedValue = 0;
            cboBusiness_SelectedIndexChanged(this.cboBusiness, new EventArgs());
        }

        /// <summary>
        /// Parses the selected value's text into BusinessID; when the text is not an integer,
        /// int.TryParse sets BusinessID to 0.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            int.TryParse((((OpusComboBox)sender).SelectedValue.ToString()), out this.BusinessID);
        }

        #endregion EventHandling Public

        #region Security
        /// <summary>
        /// Read by callers after the dialog closes; it starts at 0 and changes only when the
        /// business selection changes.
        /// </summary>
        public int BusinessID;
        #endregion

        #region Test security

        /// <summary>
        /// Compares the trimmed password with the trimmed text of entry 3 in setting group 6000,
        /// read through OpusSetting. Any exception is traced and yields false, so an unreadable
        /// setting rejects every password.
        /// </summary>
        public bool CheckPassword(string pwd)
        {
            try
            {
                OpusSetting opusSetting = new OpusSetting(false);
                GroupSetting GS = opusSetting.GetSettingGroup(6000);
                if (pwd.Trim() == GS[3].ValueToString().Trim())
                {
                    return true;
                }
                else
                {
                    return false;
                }

            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }

            return false;
        }

        /// <summary>
        /// A true result lets Ok close with DialogResult.OK; it requires the web service check and
        /// then CheckBusinessLicense to succeed, and a false from the web service skips the
        /// database query.
        /// </summary>
        public bool CheckLicense()
        {
            bool error = OPUS.Global.OpusGlobal.Instance().MainWebService.CheckLicense(true);
            if (error)
            {
                if (CheckBusinessLicense())
                {
                    error = true;
                }
                else
                {
                    error = false;
                }
            };
            return error;
        }

        /// <summary>
        /// Opens its own connection with the global ConnectionString and returns true when the
        /// Permission query finds at least one row for entity 107 with a business set; a connection
        /// or query failure returns false.
        /// </summary>
        private bool CheckBusinessLicense()
        {
            bool error = false;
            try
            {
                SqlConnection DBConnection = new SqlConnection(OPUS.Global.OpusGlobal.Instance().LoginInfo.ConnectionString);
                DBConnection.Open();
                string Sql = " select *   FROM Permission where PermissionEntity_ID = 107 and Business_ID is not null";
                SqlCommand sqlCommand = new SqlCommand(Sql, DBConnection);
                SqlDataReader SqlReader = sqlCommand.ExecuteReader();

                if (SqlReader.HasRows == true)
                {
                    error = true;
                }
                SqlReader.Close();
                DBConnection.Close();

            }
            catch
            {
                return error;
            }
            return error;
        }

        #endregion Test security

        #endregion Public

        #region Windows Form Designer generated code

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        

        private System.ComponentModel.IContainer components;
        private OpusButton cmdGetServers;
        private OpusComboBox cboServers;
        private OpusButton cmdOk;
        private OpusButton cmdCancel;
        private OpusLabel lblServer;
        private OpusButton cmdGetDatabases;
        private OpusLabel lblDatabase;
        private OpusComboBox cboDatabase;
        private OpusTextBox txtPassword;
        private OpusLabel lblPassword;
        private OpusButton cmdGetBusiness;
        private OpusLabel lblBusiness;
        private OpusComboBox cboBusiness;
        #endregion

        /// <summary>
        /// Lays out the server, database, business and password rows, each combo with a "..."
        /// button to fill it. Enter triggers cmdOk through AcceptButton, and the server combo
        /// starts Sorted, which LoadSqlServers turns off before binding.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdGetServers = new OPUS.UI.General.OpusButton();
            this.cboServers = new OPUS.UI.General.OpusComboBox();
            this.cmdOk = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.lblServer = new OPUS.UI.General.OpusLabel();
            this.cmdGetDatabases = new OPUS.UI.General.OpusButton();
            this.lblDatabase = new OPUS.UI.General.OpusLabel();
            this.cboDatabase = new OPUS.UI.General.OpusComboBox();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.cmdGetBusiness = new OPUS.UI.General.OpusButton();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdGetServers
            // 
            this.cmdGetServers.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetServers.DockingControl = null;
            this.cmdGetServers.Location = new System.Drawing.Point(395, 5);
            this.cmdGetServers.Name = "cmdGetServers";
            this.cmdGetServers.Size = new System.Drawing.Size(24, 21);
            this.cmdGetServers.TabIndex = 10;
            this.cmdGetServers.Text = "...";
            this.cmdGetServers.UseVisualStyleBackColor = false;
            this.cmdGetServers.Click += new System.EventHandler(this.cmdGetServers_Click);
            // 
            // cboServers
            // 
            this.errorProvider.SetAllowEmpty(this.cboServers, true);
            this.errorProvider.SetFieldType(this.cboServers, OPUS.UI.General.FieldType.StandardType);
            this.cboServers.FormattingEnabled = true;
            this.cboServers.IntegralHeight = false;
            this.cboServers.Location = new System.Drawing.Point(199, 5);
            this.errorProvider.SetMaxSize(this.cboServers, 0);
            this.errorProvider.SetMinSize(this.cboServers, 0);
            this.cboServers.Name = "cboServers";
            this.cboServers.Size = new System.Drawing.Size(190, 21);
            this.cboServers.Sorted = true;
            this.cboServers.TabIndex = 9;
            this.cboServers.SelectedIndexChanged += new System.EventHandler(this.cboServers_SelectedIndexChanged);
            // 
            // cmdOk
            // 
            this.cmdOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOk.BackColor = System.Drawing.Color.Transparent;
            this.cmdOk.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOk.DockingControl = null;
            this.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOk.Location = new System.Drawing.Point(263, 109);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOk.Size = new System.Drawing.Size(75, 23);
            this.cmdOk.TabIndex = 14;
            this.cmdOk.Text = "OK";
            this.cmdOk.UseVisualStyleBackColor = false;
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(342, 109);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 15;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // lblServer
            // 
            this.lblServer.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblServer.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblServer.Location = new System.Drawing.Point(10, 5);
            this.lblServer.Name = "lblServer";
            this.lblServer.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblServer.Size = new System.Drawing.Size(100, 17);
            this.lblServer.TabIndex = 8;
            this.lblServer.Text = "Server:";
            // 
            // cmdGetDatabases
            // 
            this.cmdGetDatabases.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetDatabases.DockingControl = null;
            this.cmdGetDatabases.Location = new System.Drawing.Point(395, 32);
            this.cmdGetDatabases.Name = "cmdGetDatabases";
            this.cmdGetDatabases.Size = new System.Drawing.Size(24, 21);
            this.cmdGetDatabases.TabIndex = 18;
            this.cmdGetDatabases.Text = "...";
            this.cmdGetDatabases.UseVisualStyleBackColor = false;
            this.cmdGetDatabases.Click += new System.EventHandler(this.cmdGetDatabases_Click);
            // 
            // lblDatabase
            // 
            this.lblDatabase.Location = new System.Drawing.Point(10, 32);
            this.lblDatabase.Name = "lblDatabase";
            this.lblDatabase.Size = new System.Drawing.Size(112, 16);
            this.lblDatabase.TabIndex = 16;
            this.lblDatabase.Text = "Database:";
            // 
            // cboDatabase
            // 
            this.errorProvider.SetAllowEmpty(this.cboDatabase, false);
            this.errorProvider.SetFieldType(this.cboDatabase, OPUS.UI.General.FieldType.StandardType);
            this.cboDatabase.IntegralHeight = false;
            this.cboDatabase.Location = new System.Drawing.Point(199, 32);
            this.errorProvider.SetMaxSize(this.cboDatabase, 0);
            this.errorProvider.SetMinSize(this.cboDatabase, 0);
            this.cboDatabase.Name = "cboDatabase";
            this.cboDatabase.Size = new System.Drawing.Size(189, 21);
            this.cboDatabase.TabIndex = 17;
            this.cboDatabase.SelectedIndexChanged += new System.EventHandler(this.cboDatabase_SelectedIndexChanged);
            // 
            // txtPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassword, false);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.StandardType);
            this.txtPassword.Location = new System.Drawing.Point(199, 84);
            this.errorProvider.SetMaxSize(this.txtPassword, 50);
            this.errorProvider.SetMinSize(this.txtPassword, 0);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(189, 20);
            this.txtPassword.TabIndex = 20;
            this.txtPassword.UseSystemPasswordChar = true;
            // 
            // lblPassword
            // 
            this.lblPassword.Location = new System.Drawing.Point(10, 87);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(178, 16);
            this.lblPassword.TabIndex = 19;
            this.lblPassword.Text = "Arrival register password:";
            // 
            // cmdGetBusiness
            // 
            this.cmdGetBusiness.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetBusiness.DockingControl = null;
            this.cmdGetBusiness.Location = new System.Drawing.Point(395, 59);
            this.cmdGetBusiness.Name = "cmdGetBusiness";
            this.cmdGetBusiness.Size = new System.Drawing.Size(24, 21);
            this.cmdGetBusiness.TabIndex = 23;
            this.cmdGetBusiness.Text = "...";
            this.cmdGetBusiness.UseVisualStyleBackColor = false;
            this.cmdGetBusiness.Click += new System.EventHandler(this.cmdGetBusiness_Click);
            // 
            // lblBusiness
            // 
            this.lblBusiness.Location = new System.Drawing.Point(10, 59);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(112, 16);
            this.lblBusiness.TabIndex = 21;
            this.lblBusiness.Text = "Business:";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, false);
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.StandardType);
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(199, 59);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(189, 21);
            this.cboBusiness.TabIndex = 22;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // frmLogin
            // 
            this.AcceptButton = this.cmdOk;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(427, 137);
            this.Controls.Add(this.cmdGetBusiness);
            this.Controls.Add(this.lblBusiness);
            this.Controls.Add(this.cboBusiness);
            this.Controls.Add(this.txtPassword);
            this.Controls.Add(this.lblPassword);
            this.Controls.Add(this.cmdGetDatabases);
            this.Controls.Add(this.lblDatabase);
            this.Controls.Add(this.cboDatabase);
            this.Controls.Add(this.cmdGetServers);
            this.Controls.Add(this.cboServers);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.lblServer);
            this.Name = "frmLogin";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Arrival Register";
            this.Load += new System.EventHandler(this.frmLogin_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmLogin_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
