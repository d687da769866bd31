using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.General;
using Rallavik.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
#pragma warning disable 1591
    /// <summary>
    /// Handles the opening of a connection to the database. both for a normal connection and for a transaction
    /// </summary>
    public class ConnectionController
    {
        /// <summary>
        /// Public logger
        /// </summary>
        private static ServiceLogger<ConnectionController> _logger = new ServiceLogger<ConnectionController>();

        /// <summary>
        /// get the login infonrmation
        /// </summary>
        private LoginInfo loginInfo;
        public LoginInfo LoginInfo
        {
            #region get
            get
            {
                // A missing login posts an InitBLEventArgs carrying this controller so a listener
                // can fill LoginInfo; if nothing sets it, null is still returned and callers below
                // throw when reading its members.
                if (loginInfo == null)
                {
                    MessageBroker.Instance().PostMessage(this, new InitBLEventArgs {ConnectionController = this});
                }
                return loginInfo;
            }
            #endregion
            set { loginInfo = value; }
            }
        

        public void ResetConnection()
        {
            _logger.Debug("Resetting connection to DB.");
            // Clearing the cached login makes the next LoginInfo read post the init message again.
            loginInfo = null;
        }
        public SqlTransaction StartTransactionIntegratedSecurity()
        {
            // This path ignores LoginInfo.ConnectionString and builds a Windows-authentication
            // connection from the server instance and database names only.
            SqlConnection con = new SqlConnection(new SqlConnectionStringBuilder{DataSource = LoginInfo.ServerInstanceName, InitialCatalog = LoginInfo.DatabaseName, IntegratedSecurity = true}.ToString());
            con.Open();

            // The transaction owns the open connection; the caller must dispose the connection
            // through the transaction's Connection after commit or rollback.
            return con.BeginTransaction();
        }

        /// <summary>
        /// Start a new transaction.
        /// </summary>
        /// <returns>A SQL-Transaction.</returns>
        public SqlTransaction StartTransaction()
        {
            SqlConnection con = CreateConnection();

            // CreateConnection already opens the connection, so this check keeps a second Open
            // from throwing.
            if (con.State != ConnectionState.Open)
                con.Open();

            return con.BeginTransaction();
        }

        /// <summary>
        /// Create a new connection to use when retrieving data.
        /// </summary>
        /// <returns>A new SQL Connection</returns>
        internal SqlConnection CreateConnection()
        {
            return CreateConnectionFromConnString();
        }
        /// <summary>
        /// Creates a connection based upon the imported connection string from the XML
        /// </summary>
        /// <returns>a sql connection</returns>
        private SqlConnection CreateConnectionFromConnString()
        {
            // Every call returns a new, already opened connection that the caller must close.
            SqlConnection connection = new SqlConnection(LoginInfo.ConnectionString);
            connection.Open();
            return connection;
        }
        /// <summary>
        /// Creates as connection based upon the app role, legacy
        /// </summary>
        private SqlConnection CreateConnectionApplicationRole()
        {
            //Create connection string
            SqlConnection con = new SqlConnection(LoginInfo.GetIntegratedSecurity());
            con.Open();

            //Set application role
            SqlCommand cmd = new SqlCommand();
            cmd.CommandText = "EXEC sp_setapprole 'OpusApplication', '<app-role-password>'";
            cmd.CommandType = CommandType.Text;
            cmd.Connection = con;
            cmd.ExecuteNonQuery();

            return con;
        }
        public void TestConnectionToDatabase()
        {
            try
            {
                _logger.Info("Testing connection to database...");

                // Reading the server time is a cheap round trip that proves the connection works;
                // a failure is only logged, never rethrown.
                var time = DatabaseFactory.ExecuteDataSet("select GetDate()", null, null, null, 30, CommandType.Text).Tables[0].Rows[0][0].ToString();
                _logger.Info("Database reported current time: " + time);

                _logger.Info("Connection successful.");
            }
            catch (Exception e)
            {
                _logger.Error("Error connecting to database: " + e);
            }
        }

        public void TestConnectionToMessageCentral()
        {
            try
            {
                _logger.Info("Testing connection to MessageCentral...");

                var query = "select top(10) * from MessageCentral";
                _logger.Info("Running query: " + query);
                // Only success or failure matters here, so the returned rows are discarded.
                DatabaseFactory.ExecuteDataSet(query, null, null, null, 30, CommandType.Text);

                _logger.Info("Connection successful.");
            }
            catch (Exception e)
            {
                _logger.Error("Error connecting to MessageCentral: " + e);
            }
        }
    }
#pragma warning restore 1591
}
