/*
 * Starts the arrival register, either on its own after a login check or from inside a host that
 * already knows the business. Run sets the thread culture and writes the server and database into
 * the shared global login info. It then opens a test connection, checks the password and licenses,
 * and opens the main form. CheckBusinessLicense and GetBusinessActorID each open their own
 * connection from that shared connection string, so Run must fill it in before calling them.
 */
namespace OpusArrivalRegister {
    
    
    /// <summary>
    ///Entry points for the arrival register application
    ///</summary>
    public partial class App {
        /// <summary>
        ///App constructor
        ///</summary>
        public App() {
        }

        /// <summary>
        /// The password is compared with a stored setting, not used as a SQL login. An empty clinic
        /// opens the form with business id 0. A named clinic that resolves to 0 because there is no
        /// match or the query failed opens no form at all.
        /// </summary>
        public void Run(string clinic, string server, string database, string pwd) {
            bool login;
            OPUS.Global.OpusGlobal opusGlobal;
            System.Data.SqlClient.SqlConnection connection;
            int intBusID;
            
            try {
                this.SetCulture();
                System.Windows.Forms.Application.EnableVisualStyles();

                 // Instance returns a shared object, so the LoginInfo filled in here is the one
                 // the helper queries later read.
                 opusGlobal = OPUS.Global.OpusGlobal.Instance();
                 
                if (opusGlobal.LoginInfo == null) {
                    opusGlobal.LoginInfo = new OPUS.General.LoginInfo();
                    
                }

                opusGlobal.LoginInfo.ServerInstanceName = server;
                opusGlobal.LoginInfo.DatabaseName = database;

                // ' /
                // ' / Login
                // ' /
                connection = new System.Data.SqlClient.SqlConnection();
                login = false;

                try {

                    // ConnectionString is read only after ServerInstanceName and DatabaseName are
                    // set, so it points at the server and database passed in.
                    connection.ConnectionString = opusGlobal.LoginInfo.ConnectionString;
                    connection.Open();
       
                }
                catch (System.Data.SqlClient.SqlException ex) {
                    System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                    throw ;
                }
                catch (System.Exception ex) {
                    System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                }

                // The connection only tests that the database can be reached and is closed at
                // once; the later checks open their own connections.
                if (connection.State == System.Data.ConnectionState.Open) {
                    connection.Close();

                    if (this.CheckPassword(pwd)) {
                        login = this.CheckLicense();
                    } 
                    else {
                        OPUS.UI.General.UserMessage.ShowError(string.Format(My.Resources.Resources.resLoginFailed, opusGlobal.LoginInfo.ServerInstanceName));
                    }
                    
                }
                else {
                    // LoginInfo is replaced by a new object, which drops the server and database
                    // set above before the message is formatted.
                    opusGlobal.LoginInfo = new OPUS.General.LoginInfo();
                    OPUS.UI.General.UserMessage.ShowError(string.Format(My.Resources.Resources.resLoginFailed, opusGlobal.LoginInfo.ServerInstanceName));
                }
       
                // ' /
                // ' / Start main form
                // ' /
                if (login) {
                    // A null clinic is not equal to "", so it reaches GetBusinessActorID. There
                    // Trim throws inside the try and 0 is returned, so no form opens.
                    if ((clinic != "")) {
                       intBusID = this.GetBusinessActorID(clinic);
                       if ((intBusID != 0)) {
                            System.Windows.Forms.Application.Run(new AnkomstMainForm(true, intBusID));
                        
                       }
                    }
                    else {
                        System.Windows.Forms.Application.Run(new AnkomstMainForm(true, 0));
                    }
                    
                }
            }
            catch (System.Exception ex) {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }


        /// <summary>
        /// Skips the culture, login and license steps and trusts the busID from the caller. The
        /// form is shown modally, and its first argument is false, where Run passes true.
        /// </summary>
        public void RunInOpus(int busID) {
            try {
                System.Windows.Forms.Application.EnableVisualStyles();

                AnkomstMainForm frmAnkomst = new AnkomstMainForm(false, busID);
                frmAnkomst.ShowDialog();
            }
            catch (System.Exception ex) {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Show is modeless, so this returns as soon as the settings form appears; mode is passed
        /// through unchanged.
        /// </summary>
        public void OpenSettings(int mode) {
            try {
                frmSettings form = new frmSettings(mode);
                form.Show();
            }
            catch (System.Exception ex) {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Compares both values after trimming, so " abc " matches a stored "abc". A null pwd or a
        /// missing setting throws, and the catch turns that into false.
        /// </summary>
        public bool CheckPassword(string pwd) {
            OPUS.Global.OpusSetting setting;
            OPUS.General.GroupSetting groupSetting;
            
            try {
                setting = new OPUS.Global.OpusSetting(false);
                
                groupSetting = setting.GetSettingGroup(6000);
                if (pwd.Trim() == groupSetting[3].ValueToString().Trim()) {
                    return true;
                }
                return false;
            }
            catch (System.Exception ex) {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                return false;
            }
        }

        /// <summary>
        /// Both the web service check and the business check must pass. When the web service
        /// returns false, no database query runs. Exceptions from the web service are not caught
        /// here and reach the caller.
        /// </summary>
        public bool CheckLicense() {
            bool license = OPUS.Global.OpusGlobal.Instance().MainWebService.CheckLicense(true);
            if (license) {

                if (CheckBusinessLicense()) {
                    license = true;
                }
                else {
                    license = false;
                }
            }
            return license;
        }

        /// <summary>
        /// Returns true when at least one Permission row with PermissionEntity_ID 107 has a
        /// non-null Business_ID. Any failure to connect or query returns false.
        /// </summary>
        bool CheckBusinessLicense() {
            bool retValue = false;
            string sql = " select *   FROM Permission where PermissionEntity_ID = 107 and Business_ID is not null";
            try {
                System.Data.SqlClient.SqlConnection connection;
                System.Data.SqlClient.SqlCommand command;
                System.Data.SqlClient.SqlDataReader reader;

                connection = new System.Data.SqlClient.SqlConnection(OPUS.Global.OpusGlobal.Instance().LoginInfo.ConnectionString);
                connection.Open();
               
                command = new System.Data.SqlClient.SqlCommand(sql, connection);
                
                reader = command.ExecuteReader();
                if (reader.HasRows) {
                    retValue = true;
                }
                reader.Close();

            }
            catch {
                return retValue;
            }

            return retValue;
            
        }
        
        /// <summary>
        /// Returns the actorid of the first business whose CompanyName equals the trimmed name and
        /// has ActiveLicense = 1. Callers treat 0 as not found, which also covers any error.
        /// </summary>
        int GetBusinessActorID(string businessName) {
            int retValue = 0;
            string sql = "select actorid FROM Business where CompanyName = @businessName and ActiveLicense = 1 ";
            
            try {
                System.Data.SqlClient.SqlConnection connection;
                System.Data.SqlClient.SqlCommand command;
                System.Data.SqlClient.SqlDataReader reader = null;
                
                
                connection = new System.Data.SqlClient.SqlConnection(OPUS.Global.OpusGlobal.Instance().LoginInfo.ConnectionString);
                connection.Open();
                
                command = new System.Data.SqlClient.SqlCommand(sql, connection);
                // The name is passed as a parameter rather than put into the SQL text.
                command.Parameters.AddWithValue("@businessName", businessName.Trim());
                
                reader = command.ExecuteReader();
                
                if (reader.HasRows) {
                    reader.Read();
                    // A NULL actorid makes Value throw, and the catch returns 0.
                    retValue = reader.GetSqlInt32(0).Value;

                }

                reader.Close();
            }
            catch {
                return retValue;
                
            }

            return retValue;
        }

        /// <summary>
        ///Change culture settings to Swedish number and date formats
        ///</summary>
        private void SetCulture() {
            // Sets both formatting and UI culture on the current thread; Run calls this before any
            // form is created.
            System.Globalization.CultureInfo cultureSE = null;

            // /
            // / Set Swedish representation of number and date etc.
            // /
            cultureSE = OPUS.General.Functions.GetCultureInfo(OPUS.Main.OpusCountry.Sweden);
            System.Threading.Thread.CurrentThread.CurrentUICulture = cultureSE;
            System.Threading.Thread.CurrentThread.CurrentCulture = cultureSE;
        }
    }
}
