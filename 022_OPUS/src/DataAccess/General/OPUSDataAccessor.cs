/*
 * Gives subclasses one SQL Server connection and a set of per-call query settings: the select
 * text, source table, command type, target DataSet, adapter and table mappings. The connection is
 * built from the login's connection string whenever LoginInfo is assigned. If LoginInfo is read
 * while still unset, it is filled from Connection.LoginInfo. The scalar and non-query executors
 * open the connection only when it is closed, impersonating around the open if the login asks for
 * it, and close it afterwards only if they opened it. Helpers quote text for SQL literals, format
 * dates and XOR-encrypt or decrypt one DataSet column in place.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.BusinessLogic;
using static OPUS.BusinessLogic.Facade;

namespace OPUS.DataAccess.General
{
    public class OPUSDataAccessor
    {
        #region PRIVATE PROPERTIES

        /// <summary>
        /// Created only by the LoginInfo setter or replaced through Conn, so it stays null until
        /// one of those has run. The executors read Conn.State before touching LoginInfo, so
        /// LoginInfo must already be set or read.
        /// </summary>
        private SqlConnection _objConn;
        private string _selString = "";

        private string _srcTable = "";

        private UpdateRowSource _updRowSourceVal;
        private CommandType _cmdTypeVal = CommandType.Text;
        private DataSet _dataSet;

        private SqlDataAdapter _sqlAdapter;

        /// <summary>
        /// Subclasses assign a fresh list through tableMapArray on each fetch. That list names the
        /// DataSet table each result set is loaded into.
        /// </summary>
        protected ArrayList _tableMapArray;
        private LoginInfo _loginInfo;
        #endregion PRIVATE PROPERTIES

        #region CONSTRUCTOR

        public OPUSDataAccessor()
        {
        }

        #endregion


        #region PROTECTED MEMBERS

        /// <summary>
        /// Each assignment builds a new SqlConnection from the new login's connection string and
        /// makes it the one Conn returns.
        /// </summary>
        public LoginInfo LoginInfo
        { set
            {
                _loginInfo = value;
                _objConn = new SqlConnection(GetConnectionString());
            }

          get 
            {
                if (_loginInfo == null)
                {
                    // Assigning through the property rather than the field also runs the setter.
                    // So the first read both adopts Connection.LoginInfo and creates Conn.
                    LoginInfo = Connection.LoginInfo;
                }
                return _loginInfo;
            }
        }

        /// <summary>
        /// Runs commandLine as plain text on Conn and returns the first column of the first row, or
        /// null when nothing comes back.
        /// </summary>
        protected virtual object ExecuteSQLScalar(string commandLine)
        {
            // Records whether this call opened the connection, so only then is it closed again. A
            // connection the caller left open, for example during a transaction, stays open.
            bool wasClosed = false;
            SqlCommand command = new SqlCommand();
            
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    // Impersonation wraps only the Open call, so whatever StartImpersonate
                    // switches to is in force while the connection opens, not while the command
                    // runs.
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StartImpersonate();
                    }
                    Conn.Open();
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    // This sits in finally, so impersonation ends even when Open throws.
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StopImpersonate();
                    }
                }
                wasClosed = true;
            }

            command.Connection = Conn;
            command.CommandText = commandLine;
            object returnValue;
            try
            {
                returnValue = command.ExecuteScalar();
            }
            finally
            {
                // Runs even if ExecuteScalar throws, so a connection opened by this call is closed
                // again either way.
                if (wasClosed) { Conn.Close(); }
            }
            return returnValue;
        }
        
        /// <summary>
        /// Executes a command the caller has already filled with text, type and parameters,
        /// choosing the connection by the rule below.
        /// </summary>
        protected virtual object ExecuteSQLScalar(ref SqlCommand command)
        {
            bool wasClosed = false;
            SqlConnection conn = null;

            // A command keeps its own connection only when it also carries a transaction, because
            // a transaction is bound to the connection it began on. Otherwise it is rebound to
            // Conn, even if another connection was set on it.
            if (command.Connection != null && command.Transaction != null)
            {
                conn = command.Connection;
            }
            else
            {
                conn = Conn;
            }



            if (conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StartImpersonate();
                    }
                    conn.Open();
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StopImpersonate();
                    }
                }
                wasClosed = true;
            }

            // In the transactional case this reassigns the same connection, so the command and its
            // transaction stay together.
            command.Connection = conn;
            object returnValue;
            try
            {
                returnValue = command.ExecuteScalar();
            }
            finally
            {
                if (wasClosed) { conn.Close(); }
            }
            
            return returnValue;
        }

        /// <summary>
        /// timeout is in seconds, 30 by default. The result is the row count ExecuteNonQuery
        /// reports, which is -1 for statements other than INSERT, UPDATE and DELETE.
        /// </summary>
        protected virtual int ExecuteNonQuery(string commandLine,int timeout=30)
        {
            bool wasClosed = false;
            
            SqlCommand command = new SqlCommand(commandLine);
            // Set before execution because CommandTimeout is read when the command runs.
            command.CommandTimeout = timeout;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StartImpersonate();
                    }
                    Conn.Open();
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StopImpersonate();
                    }
                }
                wasClosed = true;
            }

            command.Connection = Conn;
            int returnValue;
            try
            {
                returnValue = command.ExecuteNonQuery();
            }
            finally
            {
                if (wasClosed) { Conn.Close(); }
            }
            return returnValue;
        }

        
        /// <summary>
        /// Follows the same connection choice and open/close rules as the command overload of
        /// ExecuteSQLScalar. The command's own CommandTimeout is kept.
        /// </summary>
        protected virtual int ExecuteNonQuery(ref SqlCommand command)
        {
            bool wasClosed = false;
            SqlConnection conn = null;

            if (command.Connection != null && command.Transaction != null)
            {
                conn = command.Connection;
            }
            else
            {
                conn = Conn;
            }


            if (conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StartImpersonate();
                    }
                    conn.Open();
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                    {
                        LoginInfo.StopImpersonate();
                    }
                }
                wasClosed = true;
            }

            command.Connection = conn;
            int returnValue;
            try
            {
                returnValue = command.ExecuteNonQuery();
            }
            finally
            {
                if (wasClosed) { conn.Close(); }
            }
            return returnValue;
        }




        #endregion


        #region PUBLIC MEMBERS

        /// <summary>
        /// Reads the field directly, so unlike the LoginInfo getter it never falls back to
        /// Connection.LoginInfo. LoginInfo must already be assigned.
        /// </summary>
        public string GetConnectionString()
        {
            return  _loginInfo.ConnectionString;
        }
        //converts an input string into a str that can be sent to the database as it may have a quote or a pipe within it
        public string FixSQLString(string strText)
        {
            // Doubling each single quote lets the text sit inside a single-quoted SQL literal, so
            // it's becomes it''s.
            return strText.Replace("'", "''").Replace("|", System.Convert.ToChar(124).ToString());

        }

        //converts a datetime object into a string suitable for sql
        public string GetSQLDate(DateTime dateToConvert)
        {
            // Stays empty if formatting throws, so callers get an empty string instead of an
            // exception.
            string strDate = "";
            try
            {
                // Month first with hyphens, so the third of February comes out as 02-03 followed
                // by the four-digit year.
                strDate = dateToConvert.ToString("MM-dd-yyyy");
            }
            catch
            {
            }
            return strDate;
        }

        /// <summary>
        /// Overwrites fieldname in every row of tablename with its XORCrypt.Encrypt result; a
        /// missing table or column leaves the data untouched. Values pass through ToString first,
        /// so a DBNull cell is encrypted as an empty string.
        /// </summary>
        public void Encrypt(DataSet ds, string tablename, string fieldname, string key, bool acceptchanges)
        {
            // Only an empty key falls back to the login's DbPassword, and a null key is passed on
            // unchanged. The password is read from the field, so LoginInfo must have been
            // assigned.
            if (key == "")
                key = _loginInfo.DbPassword;

            if (ds.Tables.Contains(tablename) && ds.Tables[tablename].Columns.Contains(fieldname))
            {
                foreach (DataRow dr in ds.Tables[tablename].Rows)
                {
                    dr[fieldname] = BusinessLogic.Helpers.XORCrypt.Encrypt(dr[fieldname].ToString(), key);
                }
            }
            // Runs whether or not any row was rewritten and commits every pending change in the
            // whole DataSet. Rewritten rows therefore count as unchanged and will not be saved as
            // updates; pass false to leave them Modified.
            if (acceptchanges)
                ds.AcceptChanges();

        }

        /// <summary>
        /// Reverses Encrypt row by row with the same key and table/column rules, so the key must be
        /// the one used to encrypt.
        /// </summary>
        public void Decrypt(DataSet ds, string tablename, string fieldname, string key, bool acceptchanges)
        {
            if (key == "")
                key = _loginInfo.DbPassword;

            if (ds.Tables.Contains(tablename) && ds.Tables[tablename].Columns.Contains(fieldname))
            {
                foreach (DataRow dr in ds.Tables[tablename].Rows)
                {
                    dr[fieldname] = BusinessLogic.Helpers.XORCrypt.Decrypt(dr[fieldname].ToString(), key);
                }
            }

            if (acceptchanges)
                ds.AcceptChanges();
        }
        #endregion


        #region PRIVATE GETTERS/SETTERS
        /// <summary>
        /// Public, so a caller can swap in another connection. The executors use whatever this
        /// holds at call time.
        /// </summary>
        public SqlConnection Conn
        {
            get
            {
                return _objConn;
            }

            set
            {
                _objConn = value;
            }
        }


        /// <summary>
        /// This property and the ones below are per-call settings that subclass methods assign just
        /// before GetData or SaveData. Values left by an earlier call on the same instance remain
        /// until overwritten.
        /// </summary>
        protected string SelectString
        {
            get
            {
                return _selString;
            }

            set
            {
                _selString = value;
            }
        }

        protected UpdateRowSource UpdRowSource
        {
            get
            {
                return _updRowSourceVal;
            }

            set
            {
                _updRowSourceVal = value;
            }
        }

      
        protected string SourceTable
        {
            get
            {
                return _srcTable;
            }

            set
            {
                _srcTable = value;
            }
        }

        protected DataSet DataSetToUse
        {
            get
            {
                return _dataSet;
            }

            set
            {
                _dataSet = value;
            }
        }
    

        protected SqlDataAdapter Adapter
        {
            get
            {
                return _sqlAdapter;
            }

            set
            {
                _sqlAdapter = value;
            }
        }

        protected CommandType CmdType
       {
            get
            {
                return _cmdTypeVal;
            }

            set
            {
                _cmdTypeVal = value;
            }
        }

        protected ArrayList tableMapArray
        {
            get
            {
                return _tableMapArray;
            }

            set
            {
                _tableMapArray = value;
            }
        }
        #endregion

    }
}
