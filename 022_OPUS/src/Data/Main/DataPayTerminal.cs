/*
 * Wraps an optional DataRow for a pay terminal and offers private helpers that read a named column
 * as an int or a string, turning a missing row or a DBNull cell into 0 or "".
 */
using System;
using System.Data;
using OPUS.Main;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.General;
using System.Data.SqlClient;


namespace OPUS.Data.Main
{
    public class DataPayTerminal
    {
        private DataRow _drPayTerminal;
        private int _payTerminalID;

        /// <summary>
        /// Passes null, so the helpers below return 0 and "" for every column.
        /// </summary>
        public DataPayTerminal() : this(null)
        {
        }

        public DataPayTerminal(DataRow drPayTerminal)
        {
            IniPayTerminal(drPayTerminal);
        }

        private void IniPayTerminal(DataRow drPayTerminal)
        {
            _drPayTerminal = drPayTerminal;
        }

        private int NullToInt(string column)
        {
            if (_drPayTerminal != null)
            {
                if (_drPayTerminal[column] != System.DBNull.Value)
                    return System.Convert.ToInt32(_drPayTerminal[column]);
                return 0;
            }
            return 0;
        }

        private string NullToString(string column)
        {
            if (_drPayTerminal != null)
            {
                if (_drPayTerminal[column] != System.DBNull.Value)
                    return _drPayTerminal[column].ToString();
                return "";
            }
            return "";
        }

        /// <summary>
        /// Backed by its own field and not read from the wrapped row, so it stays 0 until set.
        /// </summary>
        public int PayTerminalID
        {
            get { return _payTerminalID; }
            set { _payTerminalID = value; }
        }
    }
}
