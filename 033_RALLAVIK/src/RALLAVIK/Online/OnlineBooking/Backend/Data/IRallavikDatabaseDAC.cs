using System;
using Dapper;
using System.Data.Common;
using Rallavik.Online.OnlineBooking.Model;
using System.Transactions;
using Rallavik.Online.OnlineBooking.Backend.Dapper;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Reads the database entity at the level of detail the caller needs.
    /// </summary>
    public interface IRallavikDatabaseDAC
    {
        /// <summary>
        /// Gets the version of the database.
        /// </summary>
        /// <returns>The version of the database.</returns>
        Version GetVersion();

        /// <summary>
        /// Reads the bare minimum of the database.
        /// </summary>
        /// <returns>The identity of the database.</returns>
        RallavikDatabase ReadBarebone();

        /// <summary>
        /// Reads absolutely all properties of the database.
        /// </summary>
        /// <returns>The entire database entity.</returns>
        RallavikDatabase ReadComplete();
    }
}
