/*
 * Builds a ServiceHelper for the named service, passing it this class's logger and the assembly
 * that contains BackendServiceSupport.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using System.Configuration.Install;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    public static class BackendServiceSupport
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod()!.DeclaringType!);

        public static ServiceHelper GetServiceHelper(string serviceName) => new ServiceHelper(Logger, serviceName, Assembly.GetAssembly(typeof(BackendServiceSupport)));
    }
}
