/*
 * Lists the databases on one server that are open for writing. The query drops the master, model,
 * msdb and tempdb system databases and any distribution database, and keeps only rows that are
 * online (state 0) and not read-only.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
    /// <summary>
    /// Used to get information regarding databases within a given server instance.
    /// </summary>
    public class DatabaseEnumerator
    {

        private readonly string _connectionString;
        
        public DatabaseEnumerator(string connectionString)
        {
            // Only null is rejected here; an empty connection string gets through and fails later,
            // when SqlExecutor uses it.
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }
            _connectionString = connectionString;
        }

        public IList<string> ListDatabases()
        {
                    var databases = SqlExecutor.FetchTableData(@"SELECT name AS DataBaseName
FROM sys.databases db
WHERE NOT(name IN( 'master' , 'model' , 'msdb' , 'tempdb' )
       OR is_distributor = 1)
  AND state = 0
  AND is_read_only = 0; ", _connectionString, null);
            // Each row holds a single column, so column 0 is the name; an empty result gives an
            // empty list.
            return (from DataRow database in databases.Rows select database[0].ToString()).ToList();
        }
    }
}
