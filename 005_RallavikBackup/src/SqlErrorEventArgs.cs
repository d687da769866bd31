namespace Rallavik.Backup
{
    using System;
    using System.Data.SqlClient;

    /// <summary>
    ///   Used to return SQLErrorEvent SQL error messages.
    /// </summary>
    public class SqlErrorEventArgs : EventArgs
    {
        /// <summary>
        /// Carries a single SQL error to subscribers of an error event.
        /// </summary>
        public SqlErrorEventArgs(SqlError encounteredError)
        {
            Error = encounteredError;
        }

        public SqlError Error { get; private set; }
    }
}
