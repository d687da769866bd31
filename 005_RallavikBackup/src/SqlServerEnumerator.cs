using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Sql;
using System.Linq;
using log4net;

namespace Rallavik.Backup
{
    /// <summary>
    ///   Utility class to list SQL server instances
    /// </summary>
    public class SqlServerEnumerator
    {
       

        /// <summary>
        ///   SQL server instances found on current machine.
        /// </summary>
        public IEnumerable<DataRow> Servers { get; private set; }

        /// <summary>
        /// Initializes the available servers list.
        /// </summary>
        /// <param name="localOnly">Optional indicator for whether to only show local servers. Default = false. </param>
        public void ListAvailiableServers(bool localOnly = false)
        {
            // The localOnly argument is not used; filtering always applies the fixed query below.
            var serverTable = SqlDataSourceEnumerator.Instance.GetDataSources();
            Servers = FilterServerList(serverTable);
        }

        private static IEnumerable<DataRow> FilterServerList(DataTable serverTable)
        {
            // DataTable.Select uses the DataTable expression syntax, not SQL, so LIKE and quoting
            // follow its rules.
            return serverTable.Select(FilterQuery());
        }

        private static string FilterQuery()
        {
            // A machine name containing a quote would break the filter expression, since it is
            // inserted unescaped.
            var machineName = Environment.MachineName;

            // Local .\SQLEXPRESS can not be used as localhost for Windows authentication. 

            return string.Format("(Version LIKE '11.%' OR Version LIKE '10.%' OR Version LIKE '12.%') AND (ServerName = '{0}' OR ServerName='.' OR ServerName='LOCALHOST')", machineName);
        }
    }
}
