/*
 * Shows a fixed dialog that creates a new database on the server named in the login info, but
 * first makes sure the process has administrator rights. Load checks elevation, then Initialize
 * fills the server, the default folder, the country list and, for types other than Opus60, a
 * collation list read through SMO. OK validates the name, works out build and culture from the
 * chosen country, and checks or creates the folder when the server is this machine. It then calls
 * the creator for the selected DataBaseType. A good DBStatus closes the dialog with OK and records
 * the name in the static LastCreatedDatabase; any other status becomes a localized message built
 * from strings that Translate caches in fields.
 */
using System;
using System.Windows.Forms;
using System.Security.Principal;
using System.Diagnostics;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess;
using OPUS.UI.General;

namespace OPUS.UI.DBManager
{
    public class frmDatabaseManager : OPUS.UI.General.frmBase
    {
        #region Constructors and Destructors

        /// <summary>
        /// Throws, so the form can only be built through the public constructors, which supply
        /// login info and the application object.
        /// </summary>
        private frmDatabaseManager()
        {
            throw new NotSupportedException();
        }

        public frmDatabaseManager(LoginInfo loginInfo, OpusApplication opusApplication)
        {
            // Works on a new LoginInfo built from the argument, so writes such as DBCulture in Ok
            // land on this form's instance. This runs before the null check on the application.
            _loginInfo = new LoginInfo(loginInfo);
            // InitializeComponent and Translate run only when an application object is given; a
            // null one ends construction with ArgumentException.
            if (opusApplication != null)
            {
                _opusApplication = opusApplication;

                InitializeComponent();

                // Must follow InitializeComponent because it sets control texts, and it fills the
                // message format fields that GetDbStatusMessage and Ok rely on.
                Translate();
            }
            else
            {
                throw new ArgumentException("Argument 'opusApplication' cannot be null.");
            }
        }

        public frmDatabaseManager(LoginInfo loginInfo, OpusApplication opusApplication, DataBaseType dbType)
            : this(loginInfo, opusApplication)
        {
            // Set after the chained constructor has built and translated the controls; this order
            // works because _dbType is first read in Initialize, at Load time.
            _dbType = dbType;
        }

        #endregion

        #region Private Fields

        private LoginInfo _loginInfo;
        private OpusApplication _opusApplication;

        /// <summary>
        /// True when the host part of the server text equals this computer's name, ignoring case.
        /// It decides whether the folder is checked or created locally and whether the browse
        /// button is shown.
        /// </summary>
        private bool _localHost;

        private OpusButton cmdCancel;
        private OpusButton cmdOK;
        private OpusButton cmdFolder;
        private OpusLabel lblFolder;
        private OpusTextBox txtFolder;
        private OpusLabel lblDatabaseName;
        private OpusTextBox txtDatabaseName;
        private FolderBrowserDialog folderBrowserDialog;
        private OpusTextBox txtDBServer;
        private OpusLabel lblDatabaseServer;
        private OpusComboBox cboCountry;
        private OpusLabel lblCountry;
        private CheckBox chkInternal;

        /// <summary>
        /// Static, so it is shared by every instance of the dialog. Initialize clears it, a failed
        /// create clears it, and a successful create sets it to the trimmed name.
        /// </summary>
        private static string _lastCreatedDatabase = "";
        /// <summary>
        /// Used when the two-argument constructor is called; Opus60 creates through DBManager and
        /// hides the collation picker.
        /// </summary>
        private DataBaseType _dbType = DataBaseType.Opus60;

        /// <summary>
        /// Message format strings filled by Translate and formatted with the database name as
        /// argument 0; they stay empty if Translate fails before reaching them.
        /// </summary>
        private string _resCreateDatabaseSucceeded = "";
        private string _resCreateDatabaseFolderFailed = "";
        private string _resDBStatus_Locked = "";
        private string _resDBStatus_CreateFailed = "";
        private string _resDBStatus_AlreadyExists = "";
        private string _resDBStatus_IllegalFolder = "";
        private string _resDBStatus_IllegalName = "";
        private string _resDBStatus_NeedUpdate = "";
        private string _resDBStatus_VersionToHigh = "";
        private string _resDBStatus_UnsolvedErrors = "";
        private string _resDBStatus_UnsupportedOpusVersion = "";
        private string _resDBStatus_UnknownDBVer = "";
        private string _resDBStatus_NeedConversion = "";
        private string _resDBStatus_TooOldOpusDB = "";
        private string _resDBStatus_NoOpusDB = "";
        private ComboBox cboCollation;
        private System.Windows.Forms.Label label1;
        /// <summary>
        /// Copied into the folder box by Initialize, so a new value must be set through
        /// DefaultFolder before the form loads.
        /// </summary>
        private string _defaultFolder = @"C:\OpusData\Data";

        #endregion

        #region Public Enumerations

        public enum DataBaseType : int
        {
            None,
            Opus60,
            Kassadagbok,
            OpusLab
        }

        #endregion

        #region Public Properties

        /// <summary>
        /// Lets callers read the created name after the dialog closes; it is empty unless the last
        /// create in any instance succeeded.
        /// </summary>
        public static string LastCreatedDatabase
        {
            get { return _lastCreatedDatabase; }
        }

        public string DefaultFolder
        {
            get { return _defaultFolder; }
            set { _defaultFolder = value; }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Tests whether the current Windows token belongs to the built-in Administrators role; a
        /// process that is not elevated gets false even when the user is in that group.
        /// </summary>
        private static bool IsRunningAsAdministrator()
        {
            WindowsIdentity identity = WindowsIdentity.GetCurrent();
            WindowsPrincipal principal = new WindowsPrincipal(identity);
            return principal.IsInRole(WindowsBuiltInRole.Administrator);
        }

        /// <summary>
        /// Starts this executable again through the shell with the "runas" verb, which asks Windows
        /// for elevation, then exits the whole current application.
        /// </summary>
        private void RestartElevated()
        {
            var startInfo = new ProcessStartInfo()
            {
                FileName = Application.ExecutablePath,
                UseShellExecute = true,
                Verb = "runas"
            };

            Process.Start(startInfo);
            Application.Exit();
        }

        private void frmDatabaseManager_Load(object sender, EventArgs e)
        {
            // Without admin rights the dialog asks first. OK restarts elevated; in every case the
            // form closes with Cancel and Initialize never runs.
            if (!IsRunningAsAdministrator())
            {
                string msg = Properties.Resources.frmDatabaseManager_resAdminRequiredMsg;
                string title = Properties.Resources.frmDatabaseManager_resAdminRequired;
                if (MessageBox.Show(msg, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) ==
                    DialogResult.OK)
                {
                    RestartElevated();
                }
                DialogResult = DialogResult.Cancel;
                Close();
                return;
            }

            Initialize();
        }

        private void Initialize()
        {
            // Cleared each time the form loads, so a name left from an earlier dialog is not
            // reported for this one.
            _lastCreatedDatabase = "";

            txtDBServer.Text = _loginInfo.DbServer;
            txtFolder.Text = _defaultFolder;

            // Opus60 needs no collation, so the picker and its label are hidden. The other types
            // must have SMO installed, and if it is missing the OpusException leaves Load before
            // the country list is filled.
            if (_dbType == DataBaseType.Opus60)
            {
                cboCollation.Visible = false;
                label1.Visible = false;
            }
            else
            {
                var smoService = new SmoAssemblyService();
                if (!smoService.CheckSmoExists())
                    throw new OpusException(@"Could not find SQL SMO installation required to create database.");

                FillCollationList();
            }

            // Hidden, so the user cannot check it and the internal branch in Ok runs only if code
            // checks the box.
            chkInternal.Visible = false;

            cboCountry.Enabled = false;
            cboCountry.Enabled = true;
            string _localHostName = OPUS.General.Functions.GetComputerName();
            string _dbServerHostName = OPUS.General.Functions.GetLeftText(txtDBServer.Text, "\\");
            // Compares the computer name with the GetLeftText result for the server text and a
            // backslash, in lower case on both sides.
            _localHost = _localHostName.ToLower() == _dbServerHostName.ToLower();
            // The folder browser shows this machine's file system, so it is offered only when the
            // server runs here.
            cmdFolder.Visible = _localHost;

            // Every OpusCountry value except Undefined and AllCountries becomes an item; the list
            // shows LongName and uses Value as the selected value.
            var countryList = new System.Collections.Generic.List<CboObjectItemOpus>();
            foreach (var cnt in Enum.GetValues(typeof(OpusCountry)))
            {
                var country = (OpusCountry)cnt;
                if ((country != OpusCountry.Undefined) && (country != OpusCountry.AllCountries))
                {
                    var item = new CboObjectItemOpus(OPUS.General.Functions.GetCountry(country), country);
                    countryList.Add(item);
                }
            }
            cboCountry.DataSource = countryList;
            cboCountry.DisplayMember = "LongName";
            cboCountry.ValueMember = "Value";

            // Picks the item whose country matches the application's build. If no item matches,
            // for example because the build maps to an excluded value, the first item is chosen
            // instead.
            if (cboCountry.Items.Count > 0)
            {
                int index = -1;
                int j = 0;
                var currentCountry = OPUS.General.Functions.GetCountry(_opusApplication.Build);
                foreach (var country in cboCountry.Items)
                {
                    if ((OpusCountry)((CboObjectItemOpus)country).Value == currentCountry)
                    {
                        index = j;
                        break;
                    }
                    j++;
                }
                cboCountry.SelectedIndex = -1;
                if (index != -1)
                {
                    cboCountry.SelectedIndex = index;
                }
                else
                {
                    cboCountry.SelectedIndex = 0;
                }
            }
            else
            {
                // With an empty list there is nothing to select, so any selection is cleared; Ok
                // then gets a null SelectedValue.
                if (cboCountry.SelectedIndex != -1)
                {
                    cboCountry.SelectedIndex = -1;
                }
            }
        }

        /// <summary>
        /// GetServerCollations returns the list and, through the out parameter, the server's
        /// default collation. Both display and value use Name, and the default is preselected so OK
        /// works without a choice.
        /// </summary>
        private void FillCollationList()
        {
            string serverDefaultCollation;
            var collations = SmoFunctions.GetServerCollations(
                _loginInfo.ServerInstanceName, out serverDefaultCollation);
            cboCollation.Visible = true;
            label1.Visible = true;

            cboCollation.DataSource = collations;
            cboCollation.DisplayMember = "Name";
            cboCollation.ValueMember = "Name";
            cboCollation.SelectedValue = serverDefaultCollation;
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            Ok();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// The button is visible only for a local server, so the local branch is the usual path.
        /// The folder is made to exist so the browser can start in it; if the user cancels and the
        /// folder was created just now, it is deleted again with all its contents. Errors are
        /// traced and shown.
        /// </summary>
        private void cmdFolder_Click(object sender, EventArgs e)
        {
            try
            {
                string dataBaseFolder = txtFolder.Text.Trim();

                bool folderAccess = false;
                bool folderCreated = false;

                if (_localHost)
                {
                    folderAccess = CheckAndCreateFolder(dataBaseFolder, ref folderCreated);
                }
                else
                {
                    folderAccess = true;
                }

                if (folderAccess)
                {
                    folderBrowserDialog.SelectedPath = dataBaseFolder;

                    if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                    {
                        txtFolder.Text = folderBrowserDialog.SelectedPath;
                    }
                    else
                    {
                        if (folderCreated)
                        {
                            Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(
                                dataBaseFolder, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents);
                        }
                    }
                }
                else
                {
                    string message = string.Format(_resCreateDatabaseFolderFailed, dataBaseFolder);
                    UserMessage.ShowError(this, message);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                UserMessage.ShowError(this, ex.Message);
            }
        }

        /// <summary>
        /// Holds the full create flow; validation failures and exceptions stay inside the dialog,
        /// and only success closes it.
        /// </summary>
        private void Ok()
        {
            // The cursor is restored in finally, so the early return for an empty name restores it
            // as well.
            var cur = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            string database = txtDatabaseName.Text.Trim();
            string dataBaseFolder = txtFolder.Text.Trim();
            try
            {
                // Check database name
                if (txtDatabaseName.Text.Trim() == "")
                {
                    UserMessage.ShowError(this, Properties.Resources.frmDatabaseManager_msgDbName);
                    txtDatabaseName.Focus();
                    return;
                }

                DBStatus dBStatus = DBStatus.OK;
                bool folderCreated = false;

                // The chosen country sets the build; the cast unboxes the bound Value of the
                // selected item.
                OpusBuild build = OPUS.General.Functions.GetBuild((OpusCountry)cboCountry.SelectedValue);
                string culture = "";
                // This build asks the user for a language through a modal dialog that fills
                // culture by reference. Other builds take the culture of their own country.
                if (build == OpusBuild.BuildJapanNoChoice)
                {
                    var langDialog = new frmChooseDbLanguage();
                    langDialog.ShowDialog(this, ref culture);
                }
                else
                {
                    culture = OPUS.General.Functions.GetCulture(OPUS.General.Functions.GetCountry(build));
                }
                // Stored on this form's LoginInfo before creation, because DBManager receives
                // _loginInfo.
                _loginInfo.DBCulture = culture;

                // Marks the application as internal and ORs the international flag into the build
                // passed to DBManager.
                if (chkInternal.Checked)
                {
                    _opusApplication.Internal = true;
                    build |= OpusBuild.BuildInternational;
                }

                // Ends the path with a backslash before it is checked and passed on. For example,
                // C:\OpusData\Data becomes C:\OpusData\Data\.
                if (!dataBaseFolder.EndsWith("\\"))
                {
                    dataBaseFolder += "\\";
                }

                // Check/create folder
                if (!_localHost || CheckAndCreateFolder(dataBaseFolder, ref folderCreated))
                {
                    // Check database name
                    if (CheckDatabaseName(database))
                    {
                        // Reached only when the name has none of the rejected characters and
                        // either the server is remote, so the path is taken as given, or the local
                        // folder exists or was created.
                        switch (_dbType)
                        {
                            case DataBaseType.Opus60:
                                // Opus60 databases are created by DBManager from the running
                                // product version, the build and the login info, so the chosen
                                // country and culture apply here.
                                var dbManager =
                                    new OPUS.DataAccess.DBManager(
                                        System.Windows.Forms.Application.ProductVersion, build, _loginInfo);
                                dBStatus = dbManager.CreateDB(database, dataBaseFolder);
                                break;

                            case DataBaseType.OpusLab:
                                // The other types take the server instance name and the selected
                                // collation, which FillCollationList bound for every type except
                                // Opus60.
                                var additionalDBLab = new DataAccess.AdditionalDatabases.OpusLabDatabase();
                                dBStatus = additionalDBLab.Create(_loginInfo.ServerInstanceName,
                                                                  database, dataBaseFolder,
                                                                  cboCollation.SelectedValue.ToString());
                                break;

                            case DataBaseType.Kassadagbok:
                                var additionalDBKass = new DataAccess.AdditionalDatabases.KassadagbokDatabase();
                                dBStatus = additionalDBKass.Create(_loginInfo.ServerInstanceName,
                                                                   database, dataBaseFolder,
                                                                   cboCollation.SelectedValue.ToString());
                                break;
                        }
                    }
                    else
                    {
                        dBStatus = DBStatus.InvalidDatabaseName;
                    }
                }
                else
                {
                    dBStatus = DBStatus.InvalidFolder;
                }

                // On success the name is recorded and a success message is shown, and the dialog
                // closes with OK; any other status clears the name and leaves the dialog open for
                // another try.
                if (dBStatus == DBStatus.OK)
                {
                    _lastCreatedDatabase = database;
                    string message = string.Format(_resCreateDatabaseSucceeded, database);
                    UserMessage.ShowInformation(this, message);
                    DialogResult = DialogResult.OK;
                    Close();
                }
                else
                {
                    _lastCreatedDatabase = "";
                    CheckDatabase(dBStatus);
                }
                return;
            }
            catch (Exception ex)
            {
                // Any exception, from folder creation or from the creators, is shown as the
                // create-failed text followed by the exception message. No owner window is passed
                // here.
                UserMessage.ShowError(
                    string.Format(_resDBStatus_CreateFailed, database) + "\n" + ex.Message);
                return;
            }
            finally
            {
                Cursor.Current = cur;
            }
        }

        /// <summary>
        /// Returns true when the folder already exists or exists after CreateDirectory, which also
        /// creates missing parents. folderCreated is true only when this call made the folder, so
        /// callers can undo it. Exceptions from creation reach the caller.
        /// </summary>
        public static bool CheckAndCreateFolder(string dataBaseFolder, ref bool folderCreated)
        {
            bool folderAccess = false;
            folderCreated = false;

            // Check/create folder
            if (Microsoft.VisualBasic.FileIO.FileSystem.DirectoryExists(dataBaseFolder))
            {
                folderAccess = true;
            }
            else
            {
                Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(dataBaseFolder);
                if (Microsoft.VisualBasic.FileIO.FileSystem.DirectoryExists(dataBaseFolder))
                {
                    folderCreated = true;
                    folderAccess = true;
                }
                else
                {
                    folderCreated = false;
                    folderAccess = false;
                }
            }

            return folderAccess;
        }

        public bool CheckDatabaseName(string dataBaseName)
        {
            // Rejects names that contain any of these ten characters. For example, "Sales/2" fails
            // because of '/', while "Sales2" passes. An empty name passes here; Ok has already
            // turned it away.
            return dataBaseName.IndexOfAny(new char[] { '*', '?', '\\', '/', '\'', '"', ':', '|', '<', '>' }) == -1;
        }


        /// <summary>
        /// Only failures are shown: DBAlreadyExists gets a warning and the listed statuses get an
        /// error. NeedUpdate, NeedConversion and any other status fall to default and show nothing.
        /// Refresh repaints the form once the message box has closed.
        /// </summary>
        private void CheckDatabase(DBStatus dbStatus)
        {
            var cur = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                switch (dbStatus)
                {
                    case DBStatus.DBAlreadyExists:

                        // Uses the trimmed text from the name box, the same value Ok passed to the
                        // creators.
                        string msg = GetDbStatusMessage(dbStatus, txtDatabaseName.Text.Trim());

                        UserMessage.ShowWarning(this, msg);
                        this.Refresh();
                        break;
                    case DBStatus.DBNotFound:
                    case DBStatus.InvalidDatabaseName:
                    case DBStatus.InvalidFolder:
                    case DBStatus.DBCannotBeCreated:
                    case DBStatus.LockedByOtherUser:
                    case DBStatus.UnknownDBVersion:
                    case DBStatus.VersionTooHigh:
                    case DBStatus.UnsolvedErrors:
                    case DBStatus.TooOldOpusDB:

                        msg = GetDbStatusMessage(dbStatus, txtDatabaseName.Text.Trim());

                        UserMessage.ShowError(this, msg);
                        this.Refresh();
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
            finally
            {
                Cursor.Current = cur;
            }
        }

        /// <summary>
        /// Maps a status to its cached format string with the name as argument 0. A status without
        /// a case, such as OK, returns an empty string.
        /// </summary>
        public string GetDbStatusMessage(DBStatus dbStatus, string database)
        {
            string message = "";

            switch (dbStatus)
            {
                case DBStatus.DBNotFound:
                    message = string.Format(_resDBStatus_NoOpusDB, database);
                    break;
                case DBStatus.InvalidDatabaseName:
                    message = string.Format(_resDBStatus_IllegalName, database);
                    break;
                case DBStatus.InvalidFolder:
                    message = string.Format(_resDBStatus_IllegalFolder, database);
                    break;
                case DBStatus.DBAlreadyExists:
                    message = string.Format(_resDBStatus_AlreadyExists, database);
                    break;
                case DBStatus.DBCannotBeCreated:
                    message = string.Format(_resDBStatus_CreateFailed, database);
                    break;
                case DBStatus.UnsolvedErrors:
                    message = string.Format(_resDBStatus_UnsolvedErrors, database);
                    break;
                case DBStatus.VersionTooHigh:
                    message = string.Format(_resDBStatus_VersionToHigh, database);
                    break;
                case DBStatus.LockedByOtherUser:
                    message = string.Format(_resDBStatus_Locked, database);
                    break;
                case DBStatus.NeedUpdate:
                    // Only the text before the first newline is used. For example, "{0} must be
                    // updated.\nDetails" with the name Test gives "Test must be updated.".
                    int index = _resDBStatus_NeedUpdate.IndexOf("\n");
                    if (index != -1)
                    {
                        message = string.Format(_resDBStatus_NeedUpdate.Substring(0, index), database);
                    }
                    else
                    {
                        message = string.Format(_resDBStatus_NeedUpdate, database);
                    }
                    break;
                case DBStatus.UnknownDBVersion:
                    message = string.Format(_resDBStatus_UnknownDBVer, database);
                    break;
                case DBStatus.NeedConversion:
                    index = _resDBStatus_NeedConversion.IndexOf("\n");
                    if (index != -1)
                    {
                        message = string.Format(_resDBStatus_NeedConversion.Substring(0, index), database);
                    }
                    else
                    {
                        message = string.Format(_resDBStatus_NeedConversion, database);
                    }
                    break;
                case DBStatus.TooOldOpusDB:
                    message = string.Format(_resDBStatus_TooOldOpusDB, database);
                    break;
            }

            return message;
        }

        /// <summary>
        /// Sets the visible texts, adding a colon to field labels, and caches the message formats.
        /// An exception is only traced, so the fields already set keep their values and the rest
        /// stay empty.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmDatabaseManager_Text;
                cmdOK.Text = General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
                lblDatabaseServer.Text = Properties.Resources.frmDatabaseManager_lblDatabaseServer_Text + ":";
                lblFolder.Text = General.Properties.Resources.ResText_Folder + ":";
                lblDatabaseName.Text = Properties.Resources.frmDatabaseManager_lblDatabaseName_Text + ":";
                lblCountry.Text = General.Properties.Resources.ResText_Country + ":";
                chkInternal.Text = General.Properties.Resources.ResText_Internal;

                _resCreateDatabaseSucceeded = Properties.Resources.frmDatabaseManager_resCreateDatabaseSucceeded;
                _resCreateDatabaseFolderFailed = Properties.Resources.frmDatabaseManager_resCreateDatabaseFolderFailed;

                _resDBStatus_Locked = Properties.Resources.frmDatabaseManager_resDBStatus_Locked;
                _resDBStatus_CreateFailed = Properties.Resources.frmDatabaseManager_resDBStatus_CreateFailed;
                _resDBStatus_AlreadyExists = Properties.Resources.frmDatabaseManager_resDBStatus_AlreadyExists;
                _resDBStatus_IllegalFolder = Properties.Resources.frmDatabaseManager_resDBStatus_IllegalFolder;
                _resDBStatus_IllegalName = Properties.Resources.frmDatabaseManager_resDBStatus_IllegalName;
                // The resource holds a literal backslash followed by n, which is turned into a
                // real newline; GetDbStatusMessage later cuts this text at that newline.
                _resDBStatus_NeedUpdate =
                    Properties.Resources.frmDatabaseManager_resDBStatus_NeedUpdate.Replace("\\n", "\n");
                _resDBStatus_VersionToHigh = Properties.Resources.frmDatabaseManager_resDBStatus_VersionToHigh;
                _resDBStatus_UnsolvedErrors = Properties.Resources.frmDatabaseManager_resDBStatus_UnsolvedErrors;
                _resDBStatus_UnsupportedOpusVersion =
                    Properties.Resources.frmDatabaseManager_resDBStatus_UnsupportedOpusVersion.Replace("\\n", "\n");
                _resDBStatus_UnknownDBVer =
                    Properties.Resources.frmDatabaseManager_resDBStatus_UnknownDBVer.Replace("\\n", "\n");
                // The conversion message is read from the OldOpusDB resource.
                _resDBStatus_NeedConversion =
                    Properties.Resources.frmDatabaseManager_resDBStatus_OldOpusDB.Replace("\\n", "\n");
                _resDBStatus_TooOldOpusDB =
                    Properties.Resources.frmDatabaseManager_resDBStatus_TooOldOpusDB.Replace("\\n", "\n");
                _resDBStatus_NoOpusDB = Properties.Resources.frmDatabaseManager_resDBStatus_NoOpusDB;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Builds and places the controls and wires the click and Load handlers. cmdCancel carries
        /// DialogResult Cancel and is the form's CancelButton, so Escape closes with Cancel. The
        /// base form's errorProvider marks the inputs as optional. The collation combo and its
        /// label keep the text set here, because Translate does not change them.
        /// </summary>
        private void InitializeComponent()
        {
            this.cboCountry = new OPUS.UI.General.OpusComboBox();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.chkInternal = new System.Windows.Forms.CheckBox();
            this.lblCountry = new OPUS.UI.General.OpusLabel();
            this.txtDBServer = new OPUS.UI.General.OpusTextBox();
            this.lblDatabaseServer = new OPUS.UI.General.OpusLabel();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdFolder = new OPUS.UI.General.OpusButton();
            this.txtFolder = new OPUS.UI.General.OpusTextBox();
            this.txtDatabaseName = new OPUS.UI.General.OpusTextBox();
            this.lblFolder = new OPUS.UI.General.OpusLabel();
            this.lblDatabaseName = new OPUS.UI.General.OpusLabel();
            this.folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.cboCollation = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cboCountry
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountry, true);
            this.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboCountry, OPUS.UI.General.FieldType.Optional);
            this.cboCountry.IntegralHeight = false;
            this.cboCountry.Location = new System.Drawing.Point(106, 123);
            this.errorProvider.SetMaxSize(this.cboCountry, 0);
            this.errorProvider.SetMinSize(this.cboCountry, 0);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new System.Drawing.Size(200, 21);
            this.cboCountry.TabIndex = 8;
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(267, 202);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(78, 24);
            this.cmdCancel.TabIndex = 11;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // chkInternal
            // 
            this.chkInternal.BackColor = System.Drawing.Color.Transparent;
            this.chkInternal.Location = new System.Drawing.Point(106, 147);
            this.chkInternal.Name = "chkInternal";
            this.chkInternal.Size = new System.Drawing.Size(200, 16);
            this.chkInternal.TabIndex = 9;
            this.chkInternal.Text = "Internal";
            this.chkInternal.UseVisualStyleBackColor = false;
            // 
            // lblCountry
            // 
            this.lblCountry.Location = new System.Drawing.Point(8, 126);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new System.Drawing.Size(90, 16);
            this.lblCountry.TabIndex = 7;
            this.lblCountry.Text = "Country:";
            // 
            // txtDBServer
            // 
            this.errorProvider.SetAllowEmpty(this.txtDBServer, true);
            this.errorProvider.SetFieldType(this.txtDBServer, OPUS.UI.General.FieldType.Optional);
            this.txtDBServer.Location = new System.Drawing.Point(106, 27);
            this.errorProvider.SetMaxSize(this.txtDBServer, 0);
            this.errorProvider.SetMinSize(this.txtDBServer, 0);
            this.txtDBServer.Name = "txtDBServer";
            this.txtDBServer.ReadOnly = true;
            this.txtDBServer.Size = new System.Drawing.Size(199, 20);
            this.txtDBServer.TabIndex = 1;
            this.txtDBServer.TabStop = false;
            // 
            // lblDatabaseServer
            // 
            this.lblDatabaseServer.Location = new System.Drawing.Point(8, 27);
            this.lblDatabaseServer.Name = "lblDatabaseServer";
            this.lblDatabaseServer.Size = new System.Drawing.Size(90, 12);
            this.lblDatabaseServer.TabIndex = 0;
            this.lblDatabaseServer.Text = "Database Server:";
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(181, 202);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(80, 24);
            this.cmdOK.TabIndex = 10;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdFolder
            // 
            this.cmdFolder.BackColor = System.Drawing.Color.Transparent;
            this.cmdFolder.DockingControl = null;
            this.cmdFolder.Location = new System.Drawing.Point(313, 91);
            this.cmdFolder.Name = "cmdFolder";
            this.cmdFolder.Size = new System.Drawing.Size(32, 24);
            this.cmdFolder.TabIndex = 6;
            this.cmdFolder.Text = "...";
            this.cmdFolder.UseVisualStyleBackColor = false;
            this.cmdFolder.Click += new System.EventHandler(this.cmdFolder_Click);
            // 
            // txtFolder
            // 
            this.errorProvider.SetAllowEmpty(this.txtFolder, true);
            this.errorProvider.SetFieldType(this.txtFolder, OPUS.UI.General.FieldType.Optional);
            this.txtFolder.Location = new System.Drawing.Point(106, 91);
            this.errorProvider.SetMaxSize(this.txtFolder, 0);
            this.errorProvider.SetMinSize(this.txtFolder, 0);
            this.txtFolder.Name = "txtFolder";
            this.txtFolder.Size = new System.Drawing.Size(199, 20);
            this.txtFolder.TabIndex = 5;
            this.txtFolder.Text = "<Database folder>";
            // 
            // txtDatabaseName
            // 
            this.errorProvider.SetAllowEmpty(this.txtDatabaseName, true);
            this.errorProvider.SetFieldType(this.txtDatabaseName, OPUS.UI.General.FieldType.Optional);
            this.txtDatabaseName.Location = new System.Drawing.Point(106, 59);
            this.errorProvider.SetMaxSize(this.txtDatabaseName, 0);
            this.errorProvider.SetMinSize(this.txtDatabaseName, 0);
            this.txtDatabaseName.Name = "txtDatabaseName";
            this.txtDatabaseName.Size = new System.Drawing.Size(199, 20);
            this.txtDatabaseName.TabIndex = 3;
            // 
            // lblFolder
            // 
            this.lblFolder.Location = new System.Drawing.Point(8, 91);
            this.lblFolder.Name = "lblFolder";
            this.lblFolder.Size = new System.Drawing.Size(90, 16);
            this.lblFolder.TabIndex = 4;
            this.lblFolder.Text = "Folder:";
            // 
            // lblDatabaseName
            // 
            this.lblDatabaseName.Location = new System.Drawing.Point(8, 59);
            this.lblDatabaseName.Name = "lblDatabaseName";
            this.lblDatabaseName.Size = new System.Drawing.Size(90, 12);
            this.lblDatabaseName.TabIndex = 2;
            this.lblDatabaseName.Text = "Database:";
            // 
            // cboCollation
            // 
            this.errorProvider.SetAllowEmpty(this.cboCollation, true);
            this.errorProvider.SetFieldType(this.cboCollation, OPUS.UI.General.FieldType.Optional);
            this.cboCollation.FormattingEnabled = true;
            this.cboCollation.Location = new System.Drawing.Point(106, 169);
            this.errorProvider.SetMaxSize(this.cboCollation, 0);
            this.errorProvider.SetMinSize(this.cboCollation, 0);
            this.cboCollation.Name = "cboCollation";
            this.cboCollation.Size = new System.Drawing.Size(200, 21);
            this.cboCollation.TabIndex = 12;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.Location = new System.Drawing.Point(12, 172);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(47, 13);
            this.label1.TabIndex = 13;
            this.label1.Text = "Collation";
            // 
            // frmDatabaseManager
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(357, 233);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.cboCollation);
            this.Controls.Add(this.chkInternal);
            this.Controls.Add(this.lblCountry);
            this.Controls.Add(this.txtDBServer);
            this.Controls.Add(this.lblDatabaseServer);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdFolder);
            this.Controls.Add(this.txtFolder);
            this.Controls.Add(this.txtDatabaseName);
            this.Controls.Add(this.lblFolder);
            this.Controls.Add(this.lblDatabaseName);
            this.Controls.Add(this.cboCountry);
            this.Controls.Add(this.cmdCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "frmDatabaseManager";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Create database";
            this.Load += new System.EventHandler(this.frmDatabaseManager_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
