/*
 * Installs, uninstalls, starts, stops and queries one named Windows service whose installers live
 * in a given assembly. Whether the service is installed is found by scanning every service on the
 * machine. Status queries return NotInstalled instead of failing when the service is missing.
 * Install runs the assembly's installers and commits, with a rollback on failure. Uninstall first
 * stops a running service. Start and stop send their command only from the opposite settled state,
 * then wait a bounded time for the target state.
 */
using System;
using System.Collections;
using System.Configuration.Install;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using log4net;

namespace Rallavik.Service
{
    public sealed class ServiceHelper
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private readonly Assembly _serviceAssembly;

        private readonly string _serviceName;
        public ServiceHelper(string serviceName, Assembly serviceAssembly)
        {

            // Null is tested first, so a null name gets ArgumentNullException and an empty or
            // blank name gets ArgumentException.
            if (serviceName == null)
            {
                throw new ArgumentNullException("serviceName");
            }
            if (serviceAssembly == null)
            {
                throw new ArgumentNullException("serviceAssembly");
            }
            if (string.IsNullOrWhiteSpace(serviceName))
            {
                throw new ArgumentException("The serviceName parameter must have a value specified.", "serviceName");
            }
            _serviceName = serviceName;
            _serviceAssembly = serviceAssembly;

        }

       /// <summary>
       /// True only when the service exists and has settled in Running or Stopped, so pending
       /// states give false. Each sub-check queries the service manager again.
       /// </summary>
       public bool AcceptsCommands
        {
            get
            {
                return (IsInstalled() && (IsRunning() || IsStopped()));
            }
        }

        public void InstallService()
        {
            // Installing an already installed service is a logged no-op, not an error.
            if (IsInstalled())
            {
                Logger.InfoFormat("The service {0} has already been installed. The current instance must be removed before install.", _serviceName);
                return;
            }

            // UseNewContext gives the installers a fresh install context. The same savedState
            // dictionary is passed to Install, Commit and Rollback, because installers record in
            // it what they did.
            using (var installer = new AssemblyInstaller { Assembly = _serviceAssembly, UseNewContext = true })
            {

                IDictionary savedState = new Hashtable();
                try
                {
                    Logger.DebugFormat("Installing service {0}", _serviceName);
                    installer.Install(savedState);
                    Logger.Debug("Service installed, comitting installation.");
                    installer.Commit(savedState);
                    Logger.DebugFormat("Comitt was succesful. Service {0} is ready for use.", _serviceName);
                }
                catch (Exception e)
                {
                    // After a successful rollback the install failure is logged and rethrown,
                    // so the caller is told of it.
                    try
                    {
                        Logger.ErrorFormat("Installation of the service {0} failed. The reported failure reason is: {1}.", _serviceName, e);
                        installer.Rollback(savedState);
                    }
                    catch (Exception e2)
                    {
                        Logger.FatalFormat("Rollback of the failed installation failed as well. The reported error is: {0}", e2);
                        // When the rollback also fails, the rollback exception is the one
                        // rethrown, and the original install error is only logged.
                        throw;
                    }
                    throw;
                }
            }

      }

        public void StopService()
        {
            Logger.DebugFormat("Stopping service {0}.", _serviceName);
            using (var serviceController = new ServiceController(_serviceName))
            {
                // Only a Running service gets a stop command. For any other state nothing is sent
                // and the method just waits for Stopped.
                switch (serviceController.Status)
                {
                    case ServiceControllerStatus.Stopped:
                        Logger.DebugFormat("Service {0} was already stopped.", _serviceName);
                        return;
                    case ServiceControllerStatus.Running:
                        Logger.Debug("Sending stop command to service");
                        serviceController.Stop();
                        break;
                }
                // The service gets five seconds to reach Stopped. A timeout is logged as fatal and
                // rethrown.
                var timeout = TimeSpan.FromSeconds(5);
                try
                {
                    serviceController.WaitForStatus(ServiceControllerStatus.Stopped, timeout);
                }
                catch (System.ServiceProcess.TimeoutException)
                {
                    Logger.FatalFormat("The service failed to stop within {0}ms. This should not happen, and is to be considered a bug.", timeout.TotalMilliseconds);
                    throw;
                }
            }
        }

        public void StartService()
        {
            Logger.DebugFormat("Starting service {0}.", _serviceName);
            using (var serviceController = new ServiceController(_serviceName))
            {
                switch (serviceController.Status)
                {
                    case ServiceControllerStatus.Running:
                        Logger.DebugFormat("Service {0} is already running.", _serviceName);
                        return;
                    case ServiceControllerStatus.Stopped:
                        Logger.Debug("Sending start command to service");
                        serviceController.Start();
                        break;
                }
                // Start uses thirty seconds, against five for stop.
                var timeout = TimeSpan.FromSeconds(30);
                try
                {
                    serviceController.WaitForStatus(ServiceControllerStatus.Running, timeout);
                    Logger.Debug("Service start finished.");
                }
                catch (System.ServiceProcess.TimeoutException)
                {
                    Logger.FatalFormat("The service failed to start within {0}ms. This should not happen, and is to be considered a bug.", timeout.TotalMilliseconds);
                    throw;
                }
            }
        }


        public void UninstallService()
        {
            if (!IsInstalled())
            {
                Logger.InfoFormat("The service {0} is not installed. Uninstall not needed.", _serviceName);
                return;
            }
            // A running service is stopped before uninstalling. A stop timeout propagates, and
            // then no uninstall is attempted.
            if (IsRunning())
            {
                StopService();
            }

            using (var installer = new AssemblyInstaller { Assembly = _serviceAssembly, UseNewContext = true })
            {
                IDictionary savedState = new Hashtable();
                try
                {
                    Logger.DebugFormat("Uninstalling service {0}", _serviceName);
                    installer.Uninstall(savedState);
                    Logger.DebugFormat("Uninstall of {0} was succesful.", _serviceName);
                }
                catch (Exception ex)
                {

                    // Uninstall failures are logged and rethrown.
                    Logger.ErrorFormat("Uninstallation of the service {0} failed. The reported failure reason is: {1}.", _serviceName, ex);
                    throw;
                }
            }
        }


        /// <summary>
        /// Reports false for an unknown name instead of throwing. The debug lines log the name
        /// searched and how many services exist.
        /// </summary>
        public bool IsInstalled()
        {
            Logger.Debug("Checking if service is installed");

            ServiceController serviceController = null;

            try
            {
                Logger.DebugFormat(" _serviceInstaller.ServiceName: {0}", _serviceName);

                ServiceController[] serviceControllers = ServiceController.GetServices();
                Logger.DebugFormat("serviceControllers.Length: {0}", serviceControllers.Length);

                // Matches on ServiceName with a case-sensitive ordinal comparison, never on the
                // display name.
                serviceController = serviceControllers.FirstOrDefault(s => s.ServiceName == _serviceName);

                return (serviceController != null);
            }
            finally
            {

                if (serviceController != null)
                {
                    serviceController.Dispose();
                }
            }
        }

        private bool IsRunning()
        {
            return ServiceStatus() == ServiceControllerStatusEx.Running;
        }

        private bool IsStopped()
        {
            return ServiceStatus() == ServiceControllerStatusEx.Stopped;
        }

        /// <summary>
        /// Each call scans the full service list before it reads the status. IsRunning and
        /// IsStopped repeat that scan.
        /// </summary>
        public ServiceControllerStatusEx ServiceStatus()
        {
            if (!IsInstalled())
            {
                return ServiceControllerStatusEx.NotInstalled;
            }
            Logger.Debug("Checking if service is running (not stopped)");
            using (var serviceController = new ServiceController(_serviceName))
            {
                // The framework status is converted to ServiceControllerStatusEx by its numeric
                // value.
                return (ServiceControllerStatusEx)serviceController.Status;
            }
        }
    }
}
