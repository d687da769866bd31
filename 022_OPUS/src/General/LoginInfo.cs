/*
 * Holds the SQL Server login settings in one SqlConnectionStringBuilder, plus separate Windows
 * user, password and domain fields, and builds ADO.NET and Entity Framework connection strings
 * from them. The constructor loads a named entry from the application config and then forces the
 * local server, application name, workstation and pooling. Setters clear LastErrorString, while
 * loading, saving and the connection test record failures in it. When integrated security is on
 * and the builder's User ID contains a backslash, that user and password are treated as a Windows
 * account to impersonate instead of the current Windows login.
 */
using System;
using System.Configuration;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Security.Principal;
using System.Diagnostics;
using System.Collections.Generic;

namespace OPUS.General
{
    public class LoginInfo
    {
        /// <summary>
        /// Single store for server, database, user, password, security and pooling settings; every
        /// connection string property below reads from or copies it.
        /// </summary>
        private SqlConnectionStringBuilder _sqlStringBuilder;
        private WindowsImpersonation _impersonation;

        private string _username = "";    // Windows User account used to connect to OPUS domain
        private string _password = "";    // Windows User account used to connect to OPUS domain
        private string _domain = "";    // Windows User account used to connect to OPUS domain

        // Last error
        private string _lastErrorString = "";

        // Preferred culture/language locale in OPUS database
        // Retrieved after login, should not be saved in config file
        private string _DBCulture = "";

        /// <summary>
        /// The only entry name that SaveConfigurationConnectionString writes, whatever name the
        /// constructor was given.
        /// </summary>
        private const string _connectionStringName = "OPUSDBConnection";

        #region Public functions

        public LoginInfo() : this(_connectionStringName) { }

        /// <summary>
        /// Config is loaded first so the overrides that follow win. If the name has no entry, the
        /// builder stays empty apart from those overrides.
        /// </summary>
        public LoginInfo(string connectionName)
        {
            _sqlStringBuilder = new SqlConnectionStringBuilder();
            _impersonation = new WindowsImpersonation();

            // First load connection string from config file
            this.LoadConfigurationConnectionString(connectionName);

            // Override Datasource setting same as localhost
            _sqlStringBuilder.DataSource = ".";

            // Any Data Source from config has already been replaced by "." above. The application
            // name is the product name, a space and the product version.
            _sqlStringBuilder.ApplicationName = string.Format("{0} {1}",
                Application.ProductName, Application.ProductVersion);

            // Set name of the computer which is shown in SQL-Server before connecting.
            string strCompName = Functions.GetComputerName();
            _sqlStringBuilder.WorkstationID = strCompName;

            // Pooling is stored in the builder, so it appears in ConnectionString;
            // ConnectionStringClassic strips it out.
            _sqlStringBuilder.Pooling = true;

            // Set the policy for the current app domain 
            AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);
        }

        /// <summary>
        /// Runs the default constructor first, which reads the config and applies the local
        /// overrides. Set then replaces the whole connection string and the Windows fields with
        /// those of loginInfo; a null loginInfo leaves the defaults.
        /// </summary>
        public LoginInfo(LoginInfo loginInfo) : this()
        {
            this.Set(loginInfo);
        }

        // Database users
        public string DbUserName
        {
            get
            {
                string user = "";

                if (!_sqlStringBuilder.IntegratedSecurity)
                    user = _sqlStringBuilder.UserID;
                else
                {
                    if (WindowsDbUser)
                        user = _sqlStringBuilder.UserID;
                    else
                    {
                        // Return logged in windows user
                        user = WindowsIdentity.GetCurrent().Name;
                    }
                }

                return (user);
            }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.UserID = value;
            }
        }

        /// <summary>
        /// Follows the same cases as DbUserName. Null is returned for a plain trusted connection,
        /// where the current Windows login is used instead of a stored password.
        /// </summary>
        public string DbPassword
        {
            get
            {
                string pwd = null;

                if (!_sqlStringBuilder.IntegratedSecurity)
                    pwd = _sqlStringBuilder.Password;
                else
                {
                    if (WindowsDbUser)
                        pwd = _sqlStringBuilder.Password;		// Current impersonate password!
                    else
                        pwd = null;			// Trusted connection!
                }

                return (pwd);
            }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.Password = value;
            }
        }

        /// <summary>
        /// DbServer and ServerInstanceName are two names for the builder's Data Source, so setting
        /// either changes both.
        /// </summary>
        public string DbServer
        {
            get { return (this.ServerInstanceName); }
            set { this.ServerInstanceName = value; }
        }

        public string ServerInstanceName
        {
            get { return (_sqlStringBuilder.DataSource); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.DataSource = value;
            }
        }

        /// <summary>
        /// DataBase and DatabaseName both map to the builder's Initial Catalog.
        /// </summary>
        public string DataBase
        {
            get { return (this.DatabaseName); }
            set { this.DatabaseName = value; }
        }

        public string DatabaseName
        {
            get { return (_sqlStringBuilder.InitialCatalog); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.InitialCatalog = value;
            }
        }

        /// <summary>
        /// Use currently logged in windows user account
        /// </summary>
        public bool IntegratedSecurity
        {
            get { return (_sqlStringBuilder.IntegratedSecurity); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.IntegratedSecurity = value;
            }
        }

        // Connection String

        public string ConnectionString
        {
            get { return (_sqlStringBuilder.ConnectionString); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.ConnectionString = value;
            }
        }

        /// <summary>
        /// Entity Framework form: the three OpusModel metadata resources, then the ADO.NET string
        /// as the provider connection string. Double quotes are removed from the inner string
        /// because it is itself wrapped in double quotes here.
        /// </summary>
        public string ConnectionStringEF
        {
            get
            {
                return ("metadata=res://*/DA.EF.OpusModel.csdl|" +
                        "res://*/DA.EF.OpusModel.ssdl|" +
                        "res://*/DA.EF.OpusModel.msl;" +
                        "provider=System.Data.SqlClient;" +
                        "provider connection string=\"" +
                        this.ConnectionString.Replace("\"", "") + "\"");
            }
        }

        /// <summary>
        /// Same form as ConnectionStringEF, pointing at the ExecuteOrderModel metadata resources
        /// over the same database settings.
        /// </summary>
        public string ConnectionStringEFExecuteOrder
        {
            get
            {
                return ("metadata=res://*/DA.EF.ExecuteOrderModel.ExecuteOrderModel.csdl|" +
                        "res://*/DA.EF.ExecuteOrderModel.ExecuteOrderModel.ssdl|" +
                        "res://*/DA.EF.ExecuteOrderModel.ExecuteOrderModel.msl;" +
                        "provider=System.Data.SqlClient;" +
                        "provider connection string=\"" +
                        this.ConnectionString.Replace("\"", "") + "\"");
            }
        }

        /// <summary>
        /// Same form as ConnectionStringEF, pointing at the MessageCentralModel metadata resources.
        /// </summary>
        public string ConnectionStringEFExternalMessages
        {
            get
            {
                return ("metadata=res://*/DA.EF.MessageCentralModel.MessageCentralModel.csdl|" +
                        "res://*/DA.EF.MessageCentralModel.MessageCentralModel.ssdl|" +
                        "res://*/DA.EF.MessageCentralModel.MessageCentralModel.msl;" +
                        "provider=System.Data.SqlClient;" +
                        "provider connection string=\"" +
                        this.ConnectionString.Replace("\"", "") + "\"");
            }
        }

        /// <summary>
        /// Remove unused arguments before using with Classic ADO.NET approach
        /// </summary>
        public string ConnectionStringClassic
        {
            get
            {
                string cs = "";

                // Works on a copy, so the stored builder keeps its Pooling and Integrated Security
                // values.
                SqlConnectionStringBuilder classicCS = new SqlConnectionStringBuilder(_sqlStringBuilder.ConnectionString);

                // Pooling true is not supported for connection string used in transactions
                classicCS.Remove("Pooling");
                classicCS.Remove("Integrated Security");
                cs = classicCS.ConnectionString;
                // Integrated Security was removed above and is added back as literal text. For
                // example "Data Source=.;Initial Catalog=X;Integrated Security=True;Pooling=True"
                // becomes "Data Source=.;Initial Catalog=X;Integrated Security=SSPI". With
                // integrated security off, the result has no such key at all.
                if (_sqlStringBuilder.IntegratedSecurity)
                    cs += ";Integrated Security=SSPI";

                return (cs);
            }
        }

        public string ApplicationName
        {
            get { return (_sqlStringBuilder.ApplicationName); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.ApplicationName = value;
            }
        }

        public bool Pooling
        {
            get { return (_sqlStringBuilder.Pooling); }
            set
            {
                this._lastErrorString = "";
                _sqlStringBuilder.Pooling = value;
            }
        }

        public string UserName
        {
            get { return (_username); }
            set
            {
                this._lastErrorString = "";
                _username = value;
            }
        }

        public string Password
        {
            get { return (_password); }
            set
            {
                this._lastErrorString = "";
                _password = value;
            }
        }

        public string Domain
        {
            get { return (_domain); }
            set
            {
                this._lastErrorString = "";
                _domain = value;
            }
        }

        public string ConnectionStringName
        {
            get { return (_connectionStringName); }
        }

        public string LastErrorString
        {
            get { return (_lastErrorString); }
        }

        public string DBCulture
        {
            get { return (_DBCulture); }
            set
            {
                this._lastErrorString = "";
                _DBCulture = value;
            }
        }

        /// <summary>
        /// Copies the whole connection string, so the server, database, pooling and application
        /// name of loginInfo replace the current ones. Returns this so calls can be chained.
        /// </summary>
        public LoginInfo Set(LoginInfo loginInfo)
        {
            if (loginInfo != null)
            {
                this._lastErrorString = "";
                _sqlStringBuilder.ConnectionString = loginInfo.ConnectionString;
                _username = loginInfo._username;
                _password = loginInfo._password;
                _domain = loginInfo._domain;
                _DBCulture = loginInfo._DBCulture;
            }

            return (this);
        }

        public string GetConnectionString()
        {
            return (_sqlStringBuilder.ConnectionString);
        }

        /// <summary>
        /// Built by plain concatenation from server and database only, so user, password, pooling
        /// and application name are left out.
        /// </summary>
        public string GetIntegratedSecurity()
        {
            return ("Data Source=" + this.ServerInstanceName + ";Initial Catalog=" + this.DatabaseName + ";Integrated Security=true;");
        }

        /// <summary>
        /// Copies the stored string and changes only the catalog, leaving this instance's settings
        /// as they were.
        /// </summary>
        public string GetConnectionString(string databaseName)
        {
            SqlConnectionStringBuilder sqlBuilder = new SqlConnectionStringBuilder(_sqlStringBuilder.ConnectionString);
            sqlBuilder.InitialCatalog = databaseName;

            return (sqlBuilder.ConnectionString);
        }

        /// <summary>
        /// Same as the one-argument overload, but also swaps the server on the copy.
        /// </summary>
        public string GetConnectionString(string serverInstanceName, string databaseName)
        {
            SqlConnectionStringBuilder sqlBuilder = new SqlConnectionStringBuilder(_sqlStringBuilder.ConnectionString);
            sqlBuilder.DataSource = serverInstanceName;
            sqlBuilder.InitialCatalog = databaseName;

            return (sqlBuilder.ConnectionString);
        }

        public bool LoadConfigurationConnectionString() { return (LoadConfigurationConnectionString(_connectionStringName)); }

        /// <summary>
        /// Returns false and leaves the builder untouched when the name has no config entry. On
        /// success the builder is replaced entirely by the config string.
        /// </summary>
        public bool LoadConfigurationConnectionString(string connectionName)
        {
            bool ok = false;

            try
            {
                this._lastErrorString = "";
                ConnectionStringSettings connSetting = ConfigurationManager.ConnectionStrings[connectionName];
                if (connSetting != null)
                {
                    _sqlStringBuilder.ConnectionString = connSetting.ConnectionString;

                    // Integrated Security, but not with component username and password for example for SQL Express!
                    if (_sqlStringBuilder.IntegratedSecurity && !this.WindowsDbUser)
                    {
                        // Trusted connection whose User ID has no backslash, for example User
                        // ID=sa with Integrated Security=true: the user and password are removed,
                        // so DbUserName then reports the current Windows login.
                        _sqlStringBuilder.Remove("User ID");
                        _sqlStringBuilder.Remove("Password");
                    }

                    ok = true;
                }
                else
                    ok = false;
            }
            catch (Exception ex)
            {
                // Failures are traced and kept in LastErrorString; the caller only sees false.
                Trace.WriteLine("Exception: " + ex.Message);
                _lastErrorString = ex.Message;
                ok = false;
            }

            return (ok);
        }

        /// <summary>
        /// Save settings in application Config file
        /// </summary>
        public bool SaveConfigurationConnectionString()
        {
            // Writes the current connection string under the fixed entry name only when it differs
            // from the config value. An unchanged string counts as success without touching the
            // file.
            bool ok = false;
            try
            {
                this._lastErrorString = "";
                // NOTE!
                // ConnectionStringSettings.ConnectionString has double quotes in the beginning/end
                // of the ConnectionString when it is retrieved from Config

                ConnectionStringSettingsCollection connStringCollection;

                string oldConnectionString = "";
                ConnectionStringSettings connSetting = new ConnectionStringSettings();
                connSetting.Name = _connectionStringName;

                // Get Old settings
                connStringCollection = ConfigurationManager.ConnectionStrings;
                ConnectionStringSettings oldSettings = connStringCollection[_connectionStringName];
                if (oldSettings != null)
                {
                    oldConnectionString = oldSettings.ConnectionString;
                    // Keeps the existing provider name; a new entry gets System.Data.SqlClient.
                    connSetting.ProviderName = oldSettings.ProviderName;
                }
                else
                {
                    oldConnectionString = "";
                    connSetting.ProviderName = "System.Data.SqlClient";
                }

                if (_sqlStringBuilder.ConnectionString != oldConnectionString)
                {
                    connSetting.ConnectionString = _sqlStringBuilder.ConnectionString;

                    // ConfigurationUserLevel.None opens the executable's own configuration file,
                    // not a per-user file.
                    Configuration opusConfig = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
                    ConnectionStringsSection section = opusConfig.Sections["connectionStrings"] as ConnectionStringsSection;
                    if (section != null)
                    {
                        connStringCollection = section.ConnectionStrings;
                        if (!connStringCollection.IsReadOnly())
                        {
                            // Removing first and then adding leaves exactly one entry under this
                            // name in the section.
                            connStringCollection.Remove(_connectionStringName);

                            connStringCollection.Add(connSetting);
                            opusConfig.Save(ConfigurationSaveMode.Modified);

                            // Reloads the section, so later reads of
                            // ConfigurationManager.ConnectionStrings, including
                            // LoadConfigurationConnectionString, see the saved value instead of
                            // the cached one.
                            ConfigurationManager.RefreshSection("connectionStrings");
                            ok = true;
                        }
                        else
                            ok = false;
                    }
                    else
                        ok = false;
                }
                else
                    ok = true;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                _lastErrorString = ex.Message;
                ok = false;
            }

            return (ok);
        }

        /// <summary>
        /// Opens one connection with ConnectionString and closes it again, returning true when the
        /// open succeeded. Any exception is stored in LastErrorString, with the SQL error number in
        /// brackets for a SqlException, and then thrown again, so callers must catch it.
        /// </summary>
        public bool TestDatabaseConnection()
        {
            bool ok = false;

            SqlConnection conn = new SqlConnection();
            try
            {
                conn.ConnectionString = this.ConnectionString;
                conn.Open();

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                _lastErrorString = ex.Message + " (" + ex.Number.ToString() + ")";
                throw (ex);
            }
            catch (Exception ex)
            {
                _lastErrorString = ex.Message;
                throw (ex);
            }
            finally
            {
                // Runs on every path; the connection is closed only if Open got through.
                if (conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                    ok = true;
                }
                else
                {
                    ok = false;
                }
            }

            return (ok);
        }

        /// <summary>
        /// The same test StartImpersonate uses to decide whether to impersonate.
        /// </summary>
        public bool Impersonation
        {
            get { return (this.IntegratedSecurity && this.WindowsDbUser); }
        }

        #endregion

        #region private functions

        private bool WindowsDbUser
        {
            get { return (_sqlStringBuilder.UserID.IndexOf("\\") == -1 ? false : true); }
        }

        /// <summary>
        /// Depends only on the Windows UserName field, not on the database user.
        /// </summary>
        public bool IsLoggedIn
        {
            get { return (!String.IsNullOrWhiteSpace(this.UserName)); }
        }

        /// <summary>
        /// Passes DbUserName and DbPassword to WindowsImpersonation only when Impersonation is
        /// true; in that case they are the builder's User ID and Password. Otherwise nothing is
        /// started and true is returned. StopImpersonate is the matching call.
        /// </summary>
        public bool StartImpersonate()
        {
            bool ok = false;

            if (this.IntegratedSecurity && this.WindowsDbUser)
                ok = _impersonation.StartImpersonate(this.DbUserName, this.DbPassword);
            else
                ok = true;

            return (ok);
        }

        public void StopImpersonate()
        {
            try
            {
                // Any exception from this call is written to the trace and not passed on to the
                // caller.
                _impersonation.StopImpersonate();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion
    }
}
