/*
 * Shows a login dialog that checks SQL Server credentials by opening a direct connection and then
 * checking the login's rights on it. The form takes the supplied LoginInfo and builds a connection
 * string from it, using either the typed SQL credentials or Windows integrated security.
 * TestDatabaseConnection opens that string and runs role queries: db_owner membership normally, or
 * securityadmin then sysadmin when admin checking is on. A string that passes is kept in the
 * static LastConnectionString, which every failure path and Cancel reset to empty. On load the
 * dialog first tries Windows login silently and falls back to the SQL login option.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Drawing;
using System.Security.Principal;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;
using Microsoft.VisualBasic.Devices;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Callers read DialogResult and the static LastConnectionString once the dialog closes; the
    /// static value is shared by all instances, so each new test overwrites what an earlier dialog
    /// left.
    /// </summary>
    public class frmLoginSqlDirect : frmBase
    {
        #region Private members

        /// <summary>
        /// Source of the base connection string, server name and database name for every connection
        /// attempt and every error message.
        /// </summary>
        private LoginInfo _loginInfo = null;
        /// <summary>
        /// When true, connections go to the Master catalog and success needs server-level role
        /// membership instead of db_owner, and failures use the admin message text.
        /// </summary>
        private bool _checkDbAdmin = false;
        /// <summary>
        /// Read only when _checkDbAdmin is true; then an open connection alone counts as success.
        /// </summary>
        private bool _v8Saas = false;
        /// <summary>
        /// Set to the tested string just before opening and cleared on every failed test and on
        /// Cancel, so a non-empty value means the most recent test passed.
        /// </summary>
        private static string _lastConnectionString = "";

        private OPUS.UI.General.OpusLabel lblUsername;
        private OPUS.UI.General.OpusTextBox txtUsername;
        private OPUS.UI.General.OpusTextBox txtPassword;
        private OPUS.UI.General.OpusLabel lblPassword;
        private OPUS.UI.General.OpusButton cmdOk;
        private OPUS.UI.General.OpusButton cmdCancel;
        private OPUS.UI.General.OpusGroupBox groupUserInfo;
        private OPUS.UI.General.OpusGroupBox groupLoginType;

        #endregion Private members

        #region Public members

        /// <summary>
        /// Public, but Initialize clears and resets both on load, so any checked state set before
        /// the form is shown is overwritten.
        /// </summary>
        public OPUS.UI.General.OpusRadioButton optWindowsLogin;
        public OPUS.UI.General.OpusRadioButton optSqlLogin;

        public static string LastConnectionString
        {
            get
            {
                return _lastConnectionString;
            }
        }

        #endregion Public members

        #region Constructors

        static frmLoginSqlDirect()
        {
            _lastConnectionString = "";
        }

        private frmLoginSqlDirect()
            : this(null)
        {
        }

        /// <summary>
        /// Uses the db_owner check with no admin or SaaS handling.
        /// </summary>
        public frmLoginSqlDirect(LoginInfo loginInfo)
            : this(loginInfo, false, false)
        {
        }

        #endregion Constructors

        #region Translation texts

        /// <summary>
        /// Format strings filled by Translate; any that are not loaded stay empty, and Ok then
        /// formats an empty message.
        /// </summary>
        private string _resDatabaseServerDoesNotExist = "";
        private string _resDatabaseConnectionFailed = "";
        private string _resNotDbOwner = "";
        private string _resNotDbAdmin = "";
        private string _resCapsLockOn = "";

        #endregion Translation texts

        public frmLoginSqlDirect(LoginInfo loginInfo, bool checkDbAdmin, bool v8Saas)
        {
            _loginInfo = new LoginInfo(loginInfo);
            _checkDbAdmin = checkDbAdmin;
            _v8Saas = v8Saas;

            // Affects the whole application domain, not only this form: threads created afterwards
            // get a Windows principal.
            AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);

            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            // Must run after InitializeComponent because it writes to the controls created there.
            Translate();
        }

        private void frmLoginSqlDirect_Load(object sender, System.EventArgs e)
        {
            Initialize();
        }

        #region Initialize

        /// <summary>
        /// Both options are cleared first so that checking one always raises its CheckedChanged
        /// handler, which fills the user name and password boxes; had it already been checked,
        /// setting it again would raise nothing.
        /// </summary>
        private void Initialize()
        {
            txtPassword.Text = "";

            optSqlLogin.Checked = false;
            optWindowsLogin.Checked = false;

            // The silent test shows no error dialog, and && skips the connection attempt entirely
            // when integrated security is off. The test applies the same role rules as Ok, so
            // Windows login is preselected only if the current account already passes, and in that
            // case LastConnectionString keeps that string.
            if (_loginInfo.IntegratedSecurity && TestDatabaseConnection(_loginInfo.IntegratedSecurity, true))
            {
                // There was no problem with the integrated security information, so use that
                optWindowsLogin.Checked = true;
            }
            else
            {
                // This runs the SQL-login handler, which puts "sa" in the user name box, so the
                // focus choice below sees a non-empty name.
                optSqlLogin.Checked = true;
            }

            // Place cursor in first empty text box
            if (txtUsername.Text.Length == 0)
                txtUsername.Select();
            else
                txtPassword.Select();
        }

        #endregion Initialize

        #region Event handlers

        #region cmdCancel_Click

        /// <summary>
        /// Clears the shared string because the silent integrated test in Initialize may have
        /// stored one before the user chose anything.
        /// </summary>
        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _lastConnectionString = "";
            Close();
        }

        #endregion

        #region cmdOk_Click

        private void cmdOk_Click(object sender, System.EventArgs e)
        {
            Ok();
        }

        /// <summary>
        /// On success the form closes with OK and LastConnectionString holds the tested string; on
        /// failure it shows a message and stays open for another attempt.
        /// </summary>
        private void Ok()
        {
            try
            {
                string sqlMessage = "";
                int sqlError = 0;

                // Uses the option button chosen now, not the IntegratedSecurity flag the dialog
                // was opened with.
                if (TestDatabaseConnection(optWindowsLogin.Checked, out sqlMessage, out sqlError, false))
                {
                    DialogResult = System.Windows.Forms.DialogResult.OK;
                    this.Close();

                }
                else
                {
                    string userid = txtUsername.Text;
                    string message = "";
                    string nodbOwnerMessage = "";

                    if (_checkDbAdmin)
                    {
                        nodbOwnerMessage = string.Format(_resNotDbAdmin, userid, _loginInfo.DbServer);
                    }
                    else
                    {
                        nodbOwnerMessage = string.Format(_resNotDbOwner, userid, _loginInfo.DataBase, _loginInfo.DbServer);
                    }

                    // sqlError stays 0 when the connection opened but the role check failed, or
                    // when a non-SQL exception occurred; both are reported like bad credentials.
                    // Example: a wrong password gives 18456, and with Caps Lock on the message
                    // becomes the rights text, a newline, then the Caps Lock text.
                    switch (sqlError)
                    {
                        case 0:
                        case 18456:
                            // No connection at all means wrong username/password, so we have to take caps lock into account here:
                            Keyboard keyboard = new Keyboard();
                            if (!keyboard.CapsLock)
                                message = nodbOwnerMessage;
                            else
                                message = "" + nodbOwnerMessage + "\n" + _resCapsLockOn;

                            break;

                        case 53:
                            // Error 53 gets the server-not-found text with the server name as {0}.
                            message = string.Format(_resDatabaseServerDoesNotExist, _loginInfo.DbServer);
                            break;

                        default:
                            // Fills {0} with the server, {1} with the SQL message and {2} with the
                            // error number.
                            message = string.Format(_resDatabaseConnectionFailed, _loginInfo.DbServer, sqlMessage, sqlError);
                            break;
                    }

                    UserMessage.ShowError(this, message);
                    // Repaints the form after the modal message box closes over it.
                    this.Refresh();
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception " + exception.Message);
                HandleError(exception);
            }
        }

        #endregion

        #region TestDatabaseConnection

        /// <summary>
        /// Discards the SQL message and number; used by Initialize, where only success matters.
        /// </summary>
        private bool TestDatabaseConnection(bool integratedSecurity, bool silent)
        {
            string sqlMessage = "";
            int sqlError = 0;

            return TestDatabaseConnection(integratedSecurity, out sqlMessage, out sqlError, silent);
        }

        /// <summary>
        /// Returns true only if the connection opened and the role check in finally passed.
        /// sqlMessage and sqlError are set only for a SqlException from Open; otherwise they stay
        /// "" and 0.
        /// </summary>
        private bool TestDatabaseConnection(bool integratedSecurity, out string sqlMessage, out int sqlError, bool silent)
        {
            bool sqlConnectionSucceeded = false;
            sqlMessage = "";
            sqlError = 0;

            // The previous cursor is restored in finally, so the wait cursor ends on every path.
            Cursor currentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            SqlConnection sqlConnection = new SqlConnection();

            try
            {
                // Built inside the outer try so that a malformed base connection string is caught
                // there; the connection then never opens and finally reports failure.
                sqlConnection.ConnectionString = GetConnectionString(integratedSecurity);

                // Stored before opening; each failure branch and the finally block clear it again.
                _lastConnectionString = sqlConnection.ConnectionString;

                try
                {
                    // Testing connection
                    sqlConnection.Open();                  
                }
                catch (SqlException exception)
                {
                    // The SqlException number goes back to Ok, which chooses the message text from
                    // it.
                    Trace.WriteLine(string.Format("Exception: {0} ({1})", exception.Message, exception.Number));
                    sqlMessage = exception.Message;
                    sqlError = exception.Number;
                    _lastConnectionString = "";
                    sqlConnectionSucceeded = false;
                }
                catch (Exception exception)
                {
                    // Any other exception is shown through HandleError unless silent, and sqlError
                    // stays 0.
                    Trace.WriteLine("Exception: " + exception.Message);
                    _lastConnectionString = "";
                    if (!silent)
                        HandleError(exception);
                    sqlConnectionSucceeded = false;
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception " + exception.Message);
                _lastConnectionString = "";
                if (!silent)
                    HandleError(exception);
                sqlConnectionSucceeded = false;
            }
            finally
            {
                // The result is decided here, after whichever catch ran; the catch assignments
                // matter only because a connection that is not open always ends as false. Example:
                // Open succeeds but is_member returns 0, so the result is false, the string is
                // cleared and sqlError stays 0.
                if (sqlConnection.State == ConnectionState.Open)
                {
                    if (_checkDbAdmin)
                    {
                        // A SAAS database does not have the roles securityadmin, sysadmin and dbo, so we just return true
                        if (_v8Saas)
                        {
                            sqlConnectionSucceeded = true;
                        }
                        else
                        {
                            // securityadmin is checked first; sysadmin is queried only if that
                            // fails, so either role is enough.
                            sqlConnectionSucceeded = IsSecurityAdmin(sqlConnection);

                            if (!sqlConnectionSucceeded)
                                sqlConnectionSucceeded = IsSysAdmin(sqlConnection);
                        }
                    }
                    else
                    {
                        sqlConnectionSucceeded = IsDbOwner(sqlConnection);
                    }

                    if (!sqlConnectionSucceeded)
                        _lastConnectionString = "";

                    // Pooling is turned off in GetConnectionString, so Close ends the physical
                    // test connection rather than returning it to a pool.
                    sqlConnection.Close();
                }
                else
                {
                    _lastConnectionString = "";
                    sqlConnectionSucceeded = false;
                }

                Cursor.Current = currentCursor;
            }

            return sqlConnectionSucceeded;
        }

        private string GetConnectionString(bool integratedSecurity)
        {
            return GetConnectionString(false, integratedSecurity);
        }

        /// <summary>
        /// Example: base "Data Source=S;Initial Catalog=X" with SQL login and admin checking off
        /// keeps catalog X and adds the typed User ID and Password; with admin checking on, the
        /// catalog becomes Master.
        /// </summary>
        private string GetConnectionString(bool setApplicationName, bool integratedSecurity)
        {
            SqlConnectionStringBuilder connectionStringBuilder = null;

            // Parsing an invalid connection string throws here, and TestDatabaseConnection catches
            // it as a failed test.
            connectionStringBuilder = new SqlConnectionStringBuilder(_loginInfo.ConnectionString);

            if (connectionStringBuilder.Pooling)
                connectionStringBuilder.Pooling = false;

            // An empty catalog also falls back to Master, so the connection always names a
            // database.
            if (_checkDbAdmin || connectionStringBuilder.InitialCatalog == "")
                connectionStringBuilder.InitialCatalog = "Master";

            if (!integratedSecurity)
            {
                connectionStringBuilder.IntegratedSecurity = false;
                connectionStringBuilder.UserID = txtUsername.Text;
                connectionStringBuilder.Password = txtPassword.Text;
            }
            else
            {
                connectionStringBuilder.IntegratedSecurity = true;
                // Removing the keys keeps any User ID or Password from the base string out of an
                // integrated-security connection.
                connectionStringBuilder.Remove("User ID");
                connectionStringBuilder.Remove("Password");
            }

            return connectionStringBuilder.ConnectionString;
        }

        /// <summary>
        /// is_member returns 1, 0 or NULL; NULL arrives as DBNull, which fails the int type check
        /// and so gives false. Exceptions are only traced, so a query error looks the same as
        /// missing rights.
        /// </summary>
        public static bool IsDbOwner(SqlConnection sqlConnection)
        {
            bool isDbOwner = false;

            try
            {
                SqlCommand cmd = new SqlCommand() { Connection = sqlConnection, CommandType = CommandType.Text, CommandText = "select is_member('db_owner')" };
                object result = cmd.ExecuteScalar();
                if (result != null && result.GetType() == typeof(int))
                {
                    int isMember = (int)result;

                    if (isMember == 1)
                        isDbOwner = true;
                    else
                        isDbOwner = false;
                }
                else
                {
                    isDbOwner = false;
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                isDbOwner = false;
            }

            return isDbOwner;
        }

        /// <summary>
        /// Compares current_user with "dbo" using case-sensitive string equality.
        /// </summary>
        public static bool IsDbo(SqlConnection sqlConnection)
        {
            bool isDbo = false;

            try
            {
                SqlCommand cmd = new SqlCommand() { Connection = sqlConnection, CommandType = CommandType.Text, CommandText = "select current_user" };
                object result = cmd.ExecuteScalar();

                if (result != null && result.GetType() == typeof(string))
                {
                    string userName = (string)result;

                    if (userName == "dbo")
                        isDbo = true;
                    else
                        isDbo = false;
                }
                else
                {
                    isDbo = false;
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                isDbo = false;
            }

            return isDbo;
        }

        public static bool IsSysAdmin(SqlConnection sqlConnection)
        {
            return IsSysAdmin(sqlConnection, null);
        }

        /// <summary>
        /// With a non-empty username the role is checked for that login through a parameter; null
        /// or "" checks the connection's own login.
        /// </summary>
        public static bool IsSysAdmin(SqlConnection sqlConnection, string username)
        {
            bool isSysAdmin = false;

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.Connection = sqlConnection;
                cmd.CommandType = CommandType.Text;

                if (username != null && username != "")
                {
                    cmd.CommandText = "select is_srvrolemember('sysadmin', @username)";
                    cmd.Parameters.AddWithValue("@username", username);
                }
                else
                    cmd.CommandText = string.Format("select is_srvrolemember('sysadmin')");

                object result = cmd.ExecuteScalar();

                if (result != null && result.GetType() == typeof(int))
                {
                    int isMember = (int)result;

                    if (isMember == 1)
                        isSysAdmin = true;
                    else
                        isSysAdmin = false;
                }
                else
                {
                    isSysAdmin = false;
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                isSysAdmin = false;
            }

            return isSysAdmin;
        }

        public static bool IsSecurityAdmin(SqlConnection sqlConnection)
        {
            return IsSecurityAdmin(sqlConnection, null);
        }

        /// <summary>
        /// Same pattern as IsSysAdmin, for the securityadmin server role; only the one-argument
        /// overload is public.
        /// </summary>
        private static bool IsSecurityAdmin(SqlConnection sqlConnection, string username)
        {
            bool isSecurityAdmin = false;

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.Connection = sqlConnection;
                cmd.CommandType = CommandType.Text;

                if (username != null && username != "")
                {
                    cmd.CommandText = "select is_srvrolemember('securityadmin', @username)";
                    cmd.Parameters.AddWithValue("@username", username);
                }
                else
                    cmd.CommandText = string.Format("select is_srvrolemember('securityadmin')");

                object result = cmd.ExecuteScalar();

                if (result != null && result.GetType() == typeof(int))
                {
                    int isMember = (int)result;

                    if (isMember == 1)
                        isSecurityAdmin = true;
                    else
                        isSecurityAdmin = false;

                }
                else
                {
                    isSecurityAdmin = false;
                }
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                isSecurityAdmin = false;
            }

            return isSecurityAdmin;
        }
        #endregion TestDatabaseConnection

        /// <summary>
        /// Empties the password box when the form closes.
        /// </summary>
        private void frmLoginSqlDirect_Closed(object sender, System.EventArgs e)
        {
            txtPassword.Text = "";
        }

        /// <summary>
        /// Every switch to SQL login overwrites the boxes with "sa" and an empty password,
        /// discarding anything typed before.
        /// </summary>
        private void optSqlLogin_CheckedChanged(object sender, System.EventArgs e)
        {
            if (optSqlLogin.Checked == true)
            {
                txtUsername.Enabled = true;
                txtPassword.Enabled = true;

                txtUsername.Text = "sa";
                txtPassword.Text = "";

                txtPassword.Select();
            }
        }

        /// <summary>
        /// The boxes only show the current Windows account and a masked placeholder;
        /// GetConnectionString ignores them when integrated security is used.
        /// </summary>
        private void optWindowsLogin_CheckedChanged(object sender, System.EventArgs e)
        {
            if (optWindowsLogin.Checked == true)
            {
                txtUsername.Enabled = false;
                txtPassword.Enabled = false;

                txtUsername.Text = WindowsIdentity.GetCurrent().Name;
                txtPassword.Text = "******";

                cmdOk.Select();
            }
        }

        #endregion

        #region Translate

        /// <summary>
        /// Resource texts store line breaks as a literal backslash-n, which is turned into a real
        /// newline here; the Caps Lock text is used as stored. An exception is only traced, so the
        /// texts not yet loaded keep their designer or empty values.
        /// </summary>
        public override void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_Text;

                groupUserInfo.Text = OPUS.UI.Main.Properties.Resources.frmLogin_groupUser_Text;
                lblUsername.Text = OPUS.UI.General.Properties.Resources.ResText_Username + ":";
                lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password + ":";

                groupLoginType.Text = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_groupLoginType_Text;
                optSqlLogin.Text = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_optSqlLogin_Text;
                optWindowsLogin.Text = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_optWindowsLogin_Text;

                cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;

                _resDatabaseServerDoesNotExist = OPUS.UI.Main.Properties.Resources.frmLogin_resDatabaseServerDoesNotExist.Replace("\\n", "\n");
                _resDatabaseConnectionFailed = OPUS.UI.Main.Properties.Resources.frmLogin_resDatabaseConnectionFailed.Replace("\\n", "\n");
                _resNotDbOwner = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_resNotDbOwner.Replace("\\n", "\n");
                _resNotDbAdmin = OPUS.UI.Main.Properties.Resources.frmLoginSqlDirect_resNotDbAdmin.Replace("\\n", "\n");
                _resCapsLockOn = OPUS.UI.Main.Properties.Resources.frmLogin_resCapsLockOn;
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception " + exception.Message);
            }
        }
        #endregion

        #region Designer generated code

        /// <summary>
        /// Besides layout, this wires the Load, Closed, click and CheckedChanged handlers, and
        /// makes Enter press cmdOk and Escape press cmdCancel through AcceptButton and
        /// CancelButton.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmLoginSqlDirect));
            this.lblUsername = new OPUS.UI.General.OpusLabel();
            this.txtUsername = new OPUS.UI.General.OpusTextBox();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.cmdOk = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.groupUserInfo = new OPUS.UI.General.OpusGroupBox();
            this.groupLoginType = new OPUS.UI.General.OpusGroupBox();
            this.optWindowsLogin = new OPUS.UI.General.OpusRadioButton();
            this.optSqlLogin = new OPUS.UI.General.OpusRadioButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupUserInfo.SuspendLayout();
            this.groupLoginType.SuspendLayout();
            this.SuspendLayout();
            // 
            // errorProvider
            // 
            this.errorProvider.ValidateOnLeave = false;
            // 
            // lblUsername
            // 
            this.lblUsername.Location = new System.Drawing.Point(10, 25);
            this.lblUsername.Name = "lblUsername";
            this.lblUsername.Size = new System.Drawing.Size(112, 16);
            this.lblUsername.TabIndex = 0;
            this.lblUsername.Text = "Username:";
            // 
            // txtUsername
            // 
            this.errorProvider.SetAllowEmpty(this.txtUsername, false);
            this.errorProvider.SetFieldType(this.txtUsername, OPUS.UI.General.FieldType.String);
            this.txtUsername.Location = new System.Drawing.Point(130, 25);
            this.errorProvider.SetMaxSize(this.txtUsername, 50);
            this.errorProvider.SetMinSize(this.txtUsername, 0);
            this.txtUsername.Name = "txtUsername";
            this.txtUsername.Size = new System.Drawing.Size(160, 20);
            this.txtUsername.TabIndex = 1;
            // 
            // txtPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassword, false);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.String);
            this.txtPassword.Location = new System.Drawing.Point(130, 63);
            this.errorProvider.SetMaxSize(this.txtPassword, 50);
            this.errorProvider.SetMinSize(this.txtPassword, 0);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(160, 20);
            this.txtPassword.TabIndex = 3;
            this.txtPassword.UseSystemPasswordChar = true;
            // 
            // lblPassword
            // 
            this.lblPassword.Location = new System.Drawing.Point(10, 63);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(112, 16);
            this.lblPassword.TabIndex = 2;
            this.lblPassword.Text = "Password:";
            // 
            // cmdOk
            // 
            this.cmdOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOk.BackColor = System.Drawing.Color.Transparent;
            this.cmdOk.DockingControl = null;
            this.cmdOk.Location = new System.Drawing.Point(170, 233);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(75, 23);
            this.cmdOk.TabIndex = 2;
            this.cmdOk.Text = "OK";
            this.cmdOk.UseVisualStyleBackColor = false;
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Abort;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(248, 233);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 3;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // groupUserInfo
            // 
            this.groupUserInfo.CausesValidation = false;
            this.groupUserInfo.Controls.Add(this.lblUsername);
            this.groupUserInfo.Controls.Add(this.txtPassword);
            this.groupUserInfo.Controls.Add(this.lblPassword);
            this.groupUserInfo.Controls.Add(this.txtUsername);
            this.groupUserInfo.Location = new System.Drawing.Point(10, 110);
            this.groupUserInfo.Name = "groupUserInfo";
            this.groupUserInfo.Size = new System.Drawing.Size(312, 100);
            this.groupUserInfo.TabIndex = 1;
            this.groupUserInfo.TabStop = false;
            this.groupUserInfo.Text = "User info";
            // 
            // groupLoginType
            // 
            this.groupLoginType.CausesValidation = false;
            this.groupLoginType.Controls.Add(this.optWindowsLogin);
            this.groupLoginType.Controls.Add(this.optSqlLogin);
            this.groupLoginType.Location = new System.Drawing.Point(10, 10);
            this.groupLoginType.Name = "groupLoginType";
            this.groupLoginType.Size = new System.Drawing.Size(312, 84);
            this.groupLoginType.TabIndex = 0;
            this.groupLoginType.TabStop = false;
            this.groupLoginType.Text = "Login type";
            // 
            // optWindowsLogin
            // 
            this.optWindowsLogin.BackColor = System.Drawing.Color.Transparent;
            this.optWindowsLogin.Location = new System.Drawing.Point(10, 53);
            this.optWindowsLogin.Name = "optWindowsLogin";
            this.optWindowsLogin.Size = new System.Drawing.Size(197, 19);
            this.optWindowsLogin.TabIndex = 1;
            this.optWindowsLogin.Text = "Windows account login";
            this.optWindowsLogin.UseVisualStyleBackColor = true;
            this.optWindowsLogin.CheckedChanged += new System.EventHandler(this.optWindowsLogin_CheckedChanged);
            // 
            // optSqlLogin
            // 
            this.optSqlLogin.BackColor = System.Drawing.Color.Transparent;
            this.optSqlLogin.Location = new System.Drawing.Point(10, 25);
            this.optSqlLogin.Name = "optSqlLogin";
            this.optSqlLogin.Size = new System.Drawing.Size(197, 19);
            this.optSqlLogin.TabIndex = 0;
            this.optSqlLogin.Text = "SQL Server login";
            this.optSqlLogin.UseVisualStyleBackColor = true;
            this.optSqlLogin.CheckedChanged += new System.EventHandler(this.optSqlLogin_CheckedChanged);
            // 
            // frmLoginSqlDirect
            // 
            this.AcceptButton = this.cmdOk;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(334, 268);
            this.Controls.Add(this.groupUserInfo);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.groupLoginType);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmLoginSqlDirect";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Login Sql Direct";
            this.Load += new System.EventHandler(this.frmLoginSqlDirect_Load);
            this.Closed += new System.EventHandler(this.frmLoginSqlDirect_Closed);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupUserInfo.ResumeLayout(false);
            this.groupUserInfo.PerformLayout();
            this.groupLoginType.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
