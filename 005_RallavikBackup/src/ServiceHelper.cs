/*
 * Installs, uninstalls, starts, stops and queries one Windows service, found by its name and by
 * the assembly that holds its installers. ServiceStatus begins with IsInstalled, which scans every
 * service on the machine for a matching name, and reports NotInstalled when there is no match;
 * IsRunning, IsStopped and AcceptsCommands build on it. UninstallService checks IsInstalled and
 * IsRunning and stops a running service before removing it. Each operation opens and disposes its
 * own ServiceController, so no controller is kept between calls. Failures during install,
 * uninstall and status waits are logged and rethrown.
 */
using System;
using System.Collections;
using System.Configuration.Install;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using log4net;

namespace Rallavik.Backup
{
    public sealed class ServiceHelper
    {
        /// <summary>
        /// AssemblyInstaller runs the installers in this assembly, in InstallService unless
        /// ServiceInstaller is set, and in UninstallService.
        /// </summary>
        private readonly Assembly _serviceAssembly;
        /// <summary>
        /// IsInstalled compares this against ServiceController.ServiceName with a case-sensitive
        /// ==, and each ServiceController is opened with it.
        /// </summary>
        private readonly string _serviceName;
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public ServiceHelper(string serviceName, Assembly serviceAssembly)
        {
            _serviceName = serviceName;
            _serviceAssembly = serviceAssembly;
        }

        public Installer ServiceInstaller { get; set; }
        /// <summary>
        /// This constructor sets only ServiceInstaller. InstallService then uses that installer
        /// instead of one built from the assembly.
        /// </summary>
        public ServiceHelper(Installer installer)
        {
            ServiceInstaller = installer;
        }


        public void InstallService()
        {
            // When the service is already installed, the method logs at info level and returns
            // without an error, so repeated calls return quietly.
            if (IsInstalled())
            {
                
                Logger.InfoFormat("The service {0} has already been installed. The current instance must be removed before install.",  _serviceName);
                return;
            }


            // UseNewContext makes the run create a new InstallContext.
            Installer installer = new AssemblyInstaller
            {
                Assembly = _serviceAssembly,
                UseNewContext = true
            };

            if (ServiceInstaller != null)
            {
                installer = ServiceInstaller;
            }

            // Install, Commit and Rollback must receive this same dictionary: the installers
            // record their work in it, and Commit and Rollback read it back.
            IDictionary savedState = new Hashtable();


            try
            {
                Logger.DebugFormat("Installing service {0}", _serviceName);
                installer.Install(savedState);
                Logger.Debug("Service installed, comitting installation.");
                installer.Commit(savedState);
                Logger.DebugFormat("Comitt was succesful. Service {0} is ready for use.", _serviceName);
            }
            catch (Exception installingException)
            {
                // An install failure is logged, rolled back and rethrown, so the caller is told
                // of it.
                try
                {
                    Logger.ErrorFormat("Installation of the service {0} failed. The reported failure reason is: {1}.",_serviceName, installingException);
                    installer.Rollback(savedState);
                }
                catch (Exception rollbackException) 
                {
                    Logger.FatalFormat("Rollback of the failed installation failed as well. The reported error is: {0}", rollbackException);
                    // This throw rethrows the rollback exception, so the caller sees the rollback
                    // failure and not the original install failure.
                    throw;
                }
                // Reached only after a successful rollback, and rethrows the original install
                // exception.
                throw;
            }
        }

        public void StopService()
        {
            Logger.DebugFormat("Stopping service {0}.",_serviceName);
            using (var serviceController = new ServiceController(_serviceName))
            {
                
                // Only Stopped and Running are handled. A pending or paused service gets no Stop
                // command and goes straight to the wait, so a StopPending service is just waited
                // for.
                switch (serviceController.Status)
                {
                    case ServiceControllerStatus.Stopped:
                        Logger.DebugFormat("Service {0} was already stopped.",_serviceName);
                        return;
                    
                    case ServiceControllerStatus.Running:
                        
                        Logger.Debug("Sending stop command to service");
                        serviceController.Stop();
                        break;
                }

                // When the 5 s limit passes, WaitForStatus throws
                // System.ServiceProcess.TimeoutException, which is logged and rethrown.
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
                
                // A pending or paused service gets no Start command, and the method only waits for
                // it to reach Running.
                switch (serviceController.Status)
                {
                    case ServiceControllerStatus.Stopped:
                        Logger.Debug("Sending start command to service");
                        serviceController.Start();
                        break;
                    case ServiceControllerStatus.Running:
                        Logger.DebugFormat("Service {0} is already running.", _serviceName);
                        return;
                }

                // Starting is given 30 s, six times the wait allowed for stopping.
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
                Logger.InfoFormat("The service {0} is not installed. Uninstall not needed.",_serviceName);
                return;
            }

            // A running service is stopped first, within StopService's 5 s limit, before the
            // installer removes it. Services in any other state are passed to Uninstall as they
            // are.
            if (IsRunning())
            {
                StopService();
            }

            using (var installer = new AssemblyInstaller
            {
                Assembly = _serviceAssembly, 
                UseNewContext = true
            })
            {
                // Uninstall uses this new dictionary, and no state from InstallService is carried
                // over.
                IDictionary savedState = new Hashtable();


            try
            {
              Logger.DebugFormat("Uninstalling service {0}",_serviceName);
              installer.Uninstall(savedState);
              Logger.DebugFormat("Uninstall of {0} was succesful.",_serviceName);
            }
            catch (Exception exception)
            {
                // Uninstall failures are logged and rethrown.
                Logger.ErrorFormat("Uninstallation of the service {0} failed. The reported failure reason is: {1}.", _serviceName, exception);
                throw;
            }
        }
    }

        public bool IsInstalled()
        {
            
            Logger.Debug("Checking if service is installed");
            ServiceController service = null;
            try
            {
                Logger.DebugFormat(" _serviceInstaller.ServiceName: {0}", _serviceName);
                // GetServices lists every service on the machine, so each IsInstalled call is a
                // full scan, and ServiceStatus, IsRunning and IsStopped repeat that scan.
                var serviceControllers = ServiceController.GetServices();
                Logger.DebugFormat("serviceControllers.Length: {0}", serviceControllers.Length);
                service = serviceControllers
                    .FirstOrDefault(s => s.ServiceName == _serviceName);

                // The finally block still runs after this return and disposes the matched
                // controller.
                return service != null;
            }
            finally
            {
                if (service != null)
                {
                    service.Dispose();   
                }
            }
        }

        public bool AcceptsCommands
        {
            // True only for an installed service that is Running or Stopped, so pending or paused
            // states give false. Each operand queries the service again, which means up to three
            // GetServices scans per call.
            get { return IsInstalled() && (IsRunning() || IsStopped()); }
        }

        bool IsRunning()
        {
            return ServiceStatus() == ServiceControllerStatusEx.Running;
        }

        bool IsStopped()
        {
            return ServiceStatus() == ServiceControllerStatusEx.Stopped;
        }

        public ServiceControllerStatusEx ServiceStatus()
        {
            if (!IsInstalled())
            {
                return ServiceControllerStatusEx.NotInstalled;
            }
            Logger.Debug("Checking if service is running (not stopped)");
            using (var service = new ServiceController(_serviceName))
            {
                // The cast holds because this enum numbers Stopped to Paused as 1 to 7, the same
                // as ServiceControllerStatus. NotInstalled (0) comes only from the early return
                // above.
                return (ServiceControllerStatusEx)service.Status;
            }
        }
    }
}
