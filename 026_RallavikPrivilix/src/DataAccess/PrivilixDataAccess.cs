// The register layer's error log for DataFilter (the service's log4net log).
using System;

namespace Rallavik.Privilix.DataAccess
{
    public static class PrivilixDataAccess
    {
        private static readonly log4net.ILog _logger = log4net.LogManager.GetLogger(typeof(PrivilixDataAccess));

        public static void Logg(string where, Exception ex)
        {
            _logger.Error(where, ex);
        }
    }
}
