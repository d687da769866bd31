using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using System;
using Dapper;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Checks that the database can serve this backend: languages, culture, version, identity and
    /// whether it is internal.
    /// </summary>
    public interface IDatabaseCompatibilityDAC
    {
        /// <summary>
        /// Checks if the database contains the given languages
        /// </summary>
        /// <param name="languages">Languages to check</param>
        /// <returns>true if the database supports all these languages</returns>
        bool CheckDatabaseLanguage(IEnumerable<string> languages);

        /// <summary>
        /// Gets the database culture
        /// </summary>
        /// <returns>The culture of the database, derived from the default language</returns>
        string GetDatabaseCulture();

        /// <summary>
        /// Gets the database version
        /// </summary>
        /// <returns>Database version</returns>
        Version GetDatabaseVersion();

        /// <summary>
        /// Gets the unique database ID 
        /// </summary>
        /// <returns>Unique Database ID.</returns>
        Guid GetDatabaseID();

        /// <summary>
        /// Checks if the database is an RALLAVIK internal database
        /// </summary>
        bool IsInternalDatabase();
    }
}
