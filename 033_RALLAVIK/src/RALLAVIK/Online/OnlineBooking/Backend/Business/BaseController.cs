/*
 * Serves as the base class for backend controllers. It requires a non-null connection string,
 * shares one logger, and reads the database culture through a DatabaseCompatibilityDAC the first
 * time it is needed, then keeps it for the instance.
 */
using System;
using System.Reflection;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Data;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public abstract class BaseController
    {
        /// <summary>
        /// The logger is named after BaseController, so every derived controller logs under that
        /// one name.
        /// </summary>
        protected static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        protected readonly ConnectionString ConnectionString;
        private string _currentCulture;

        protected BaseController(ConnectionString connectionString)
        {
            if (connectionString == null)
            {
                throw new ArgumentNullException(nameof(connectionString));
            }

            ConnectionString = connectionString;
        }

        protected string CurrentCulture
        {
            get
            {
                // If GetDatabaseCulture returns null, nothing is kept and the database is queried
                // again on the next read.
                if (_currentCulture == null)
                {
                    DatabaseCompatibilityDAC databaseDac = new DatabaseCompatibilityDAC(ConnectionString);
                    _currentCulture = databaseDac.GetDatabaseCulture();
                }
                return _currentCulture;
            }
        }
    }
}
