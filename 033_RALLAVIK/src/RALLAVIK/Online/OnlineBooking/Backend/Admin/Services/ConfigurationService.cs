/*
 * Declares an empty configuration service type with only a parameterless constructor; it holds no
 * state and offers no operations.
 */
using System.ServiceModel;
using System.ServiceModel.Dispatcher;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.Services
{
    public class ConfigurationService
    {

        public ConfigurationService()
        {

        }
    }
}
