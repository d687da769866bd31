/*
 * Installs, starts, stops and uninstalls a Windows service defined by a given assembly, logging
 * each step. Its status is cached in ServiceStatus, which is filled by the constructor and by
 * RefreshServiceStatus; the lifecycle methods do not update it, so callers refresh after them.
 * Stopping retries a few times. If every try fails but the service can still be stopped, the
 * process is killed and the service removed. Each of those steps falls back to taskkill or sc
 * delete through cmd.exe when the managed call throws.
 */
using System.Configuration.Install;
using System.ServiceProcess;
using System;
using System.Collections;
using System.Diagnostics;
using System.Management;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Security;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public sealed class ServiceHelper
    {
        /// <summary>
        /// Three stop attempts, each waiting up to ServiceStopTimeout, so stopping can wait roughly
        /// 30 seconds before falling back.
        /// </summary>
        private const int MaxRetryCount = 3;
        /// <summary>
        /// Used only by StartService while it waits for the Running state.
        /// </summary>
        private static readonly TimeSpan ServiceStartTimeout = TimeSpan.FromSeconds(30);
        private static readonly TimeSpan ServiceStopTimeout = TimeSpan.FromSeconds(10);

        private readonly ILog _logger;

        private readonly Assembly _serviceAssembly;
        /// <summary>
        /// This installer is used only by InstallService; the uninstall paths each build a new
        /// AssemblyInstaller for the same assembly.
        /// </summary>
        private readonly AssemblyInstaller _serviceAssemblyInstaller;

        public ServiceHelper(ILog logger, string serviceName, Assembly serviceAssembly)
        {
            _logger = logger;
            ServiceName = serviceName;
            _serviceAssembly = serviceAssembly;
            _serviceAssemblyInstaller = new AssemblyInstaller
            {
                Assembly = _serviceAssembly,
                UseNewContext = true
            };
            // Reading the status right away makes IsServiceInstalled and IsServiceRunning usable
            // straight after construction.
            RefreshServiceStatus();
        }

        public string ServiceName { get; }
        /// <summary>
        /// Cached value: it only changes through RefreshServiceStatus or this setter, so it can lag
        /// behind the real service.
        /// </summary>
        public ServiceControllerStatusEx ServiceStatus { get; set; }

        public bool IsServiceInstalled => ServiceStatus != ServiceControllerStatusEx.NotInstalled;
        public bool IsServiceRunning => ServiceStatus == ServiceControllerStatusEx.Running;

        public void RefreshServiceStatus()
        {
            using (var controller = new ServiceController(ServiceName))
            {
                try
                {
                    // ServiceController.Status throws InvalidOperationException when no service of
                    // that name exists, which is mapped to NotInstalled.
                    ServiceStatus = (ServiceControllerStatusEx)controller.Status;
                }
                catch (InvalidOperationException)
                {
                    ServiceStatus = ServiceControllerStatusEx.NotInstalled;
                }
            }
        }

        public void InstallService()
        {
            // This check uses the cached status, so a service installed elsewhere since the last
            // refresh is not detected here.
            if (IsServiceInstalled)
            {
                _logger.InfoFormat(
                    "The service {0} has already been installed. The current instance must be removed before install.",
                    ServiceName, MethodBase.GetCurrentMethod().Name);
                return;
            }

            // The same saved-state dictionary is passed to Install, Commit and Rollback so a
            // rollback can undo what Install recorded.
            var savedState = new Hashtable();
            try
            {
                _logger.InfoFormat("Installing service {0}", ServiceName, MethodBase.GetCurrentMethod().Name);
                _serviceAssemblyInstaller.Install(savedState);
                _logger.Debug("Service installed, committing installation.", MethodBase.GetCurrentMethod().Name);
                _serviceAssemblyInstaller.Commit(savedState);
                _logger.Debug("Commit was succesful.", MethodBase.GetCurrentMethod().Name);
                _logger.InfoFormat("Service {0} installed and ready for use.", ServiceName,
                    MethodBase.GetCurrentMethod().Name);
            }
            catch (Exception e)
            {
                _logger.Error(
                    $"Installation of the service {ServiceName} failed. The reported failure reason is: {e}.",
                    MethodBase.GetCurrentMethod().Name);
                // A SecurityException is rethrown at once, without attempting a rollback.
                if (e is SecurityException)
                {
                    throw;
                }

                // For other failures the install is rolled back. If the rollback succeeds, the
                // original exception is not rethrown and the method returns normally.
                try
                {
                    _serviceAssemblyInstaller.Rollback(savedState);
                }
                catch (Exception exception)
                {
                    _logger.FatalFormat("Rollback of the failed installation failed as well. The reported error is: {0}",
                        exception, MethodBase.GetCurrentMethod().Name);
                    // Only a failed rollback reaches the caller, and it surfaces as the rollback's
                    // exception, not the install error.
                    throw;
                }
            }
        }

        public void StopService()
        {
            _logger.InfoFormat("Stopping service {0}.", ServiceName, MethodBase.GetCurrentMethod().Name);
            using (var controller = new ServiceController(ServiceName))
            {
                // Unlike UninstallService, this switches on the live status from the controller,
                // not the cached property.
                switch (controller.Status)
                {
                    case ServiceControllerStatus.Stopped:
                        _logger.DebugFormat("Service {0} was already stopped.", ServiceName,
                            MethodBase.GetCurrentMethod().Name);
                        return;

                    default:
                        try
                        {
                            EnsureServiceIsStopped(controller);
                            _logger.InfoFormat("Service {0} stopped.", ServiceName, MethodBase.GetCurrentMethod().Name);
                        }
                        catch
                        {
                            // When every stop attempt fails, the process is killed and the service
                            // removed, and no exception reaches the caller, unless the service is
                            // still running and does not accept stop commands.
                            controller.Refresh();
                            if (controller.Status != ServiceControllerStatus.Stopped && !controller.CanStop)
                            {
                                throw;
                            }

                            // This only acts when the refreshed status is not Stopped and the
                            // service accepts stop commands; otherwise it returns at once.
                            CleanupServiceAndItsProcess(controller);
                        }

                        return;
                }
            }
        }

        private void EnsureServiceIsStopped(ServiceController controller)
        {
            Exception lastException = null;

            var retryAttempt = 1;
            var isServiceStopped = false;
            // Each attempt refreshes, sends Stop if needed and waits. For example, three timeouts
            // raise retryAttempt to 4, end the loop and leave isServiceStopped false.
            while (retryAttempt <= MaxRetryCount)
            {
                try
                {
                    controller.Refresh();
                    // A service already in StopPending is only waited on, since a second Stop
                    // command is not needed.
                    if (controller.Status != ServiceControllerStatus.StopPending)
                    {
                        _logger.Debug("Sending stop command to service", MethodBase.GetCurrentMethod().Name);
                        controller.Stop();
                    }
                    // Throws System.ServiceProcess.TimeoutException if Stopped is not reached
                    // within ServiceStopTimeout; the catch then counts a failed attempt.
                    controller.WaitForStatus(ServiceControllerStatus.Stopped, ServiceStopTimeout);
                    isServiceStopped = true;
                }
                catch (Exception exception)
                {
                    _logger.Info(
                        "The service failed to stop within " + ServiceStopTimeout.TotalMilliseconds +
                        "ms. Number of attempts: " + retryAttempt, MethodBase.GetCurrentMethod().Name);

                    // The full exception text is logged only when its message differs from the
                    // previous attempt's, so repeated identical failures are logged once.
                    if (lastException == null || lastException.Message != exception.Message)
                    {
                        _logger.Info(exception.ToString(), MethodBase.GetCurrentMethod().Name);
                    }

                    retryAttempt++;
                    lastException = exception;

                    continue;
                }

                break;
            }

            if (!isServiceStopped)
            {
                // ExceptionDispatchInfo rethrows the last attempt's exception with its original
                // stack trace intact.
                ExceptionDispatchInfo.Capture(lastException).Throw();
            }
        }

        public void StartService()
        {
            _logger.InfoFormat("Starting service {0}.", ServiceName, MethodBase.GetCurrentMethod().Name);
            using (var controller = new ServiceController(ServiceName))
            {
                // Start is sent only from Stopped and Running returns early. Any other state, such
                // as StartPending, just waits for Running below.
                switch (controller.Status)
                {
                    case ServiceControllerStatus.Stopped:
                        _logger.Debug("Sending start command to service", MethodBase.GetCurrentMethod().Name);
                        controller.Start();
                        break;

                    case ServiceControllerStatus.Running:
                        _logger.InfoFormat("Service {0} is already running.", ServiceName,
                            MethodBase.GetCurrentMethod().Name);
                        return;
                }

                try
                {
                    // Waits up to ServiceStartTimeout; a timeout is logged as fatal and rethrown,
                    // and so is any other error.
                    controller.WaitForStatus(ServiceControllerStatus.Running, ServiceStartTimeout);
                    _logger.Debug("Service start finished.", MethodBase.GetCurrentMethod().Name);
                }
                catch (System.ServiceProcess.TimeoutException)
                {
                    _logger.FatalFormat(
                        "The service failed to start within {0}ms. This should not happen, and is to be considered a bug.",
                        ServiceStartTimeout.TotalMilliseconds, MethodBase.GetCurrentMethod().Name);
                    throw;
                }
                catch (Exception exception)
                {
                    _logger.Error("Unexpected error while starting the service.", exception,
                        MethodBase.GetCurrentMethod().Name);
                    throw;
                }
            }
        }

        public void UninstallService()
        {
            // Both checks read the cached status, so call RefreshServiceStatus first if the
            // service may have changed since.
            if (ServiceStatus == ServiceControllerStatusEx.NotInstalled)
            {
                _logger.InfoFormat("The service {0} is not installed. Uninstall not needed.", ServiceName,
                    MethodBase.GetCurrentMethod().Name);
                return;
            }

            if (ServiceStatus == ServiceControllerStatusEx.Running)
            {
                try
                {
                    // Exceptions from StopService propagate and prevent the uninstall below.
                    StopService();
                }
                catch (SecurityException)
                {
                    throw;
                }
            }

            var serviceAssemblyInstaller = new AssemblyInstaller
            {
                Assembly = _serviceAssembly,
                UseNewContext = true
            };
            IDictionary savedState = new Hashtable();
            try
            {
                _logger.DebugFormat("Uninstalling service {0}", ServiceName, MethodBase.GetCurrentMethod().Name);
                // Failures here are logged and not rethrown, so the caller cannot tell from the
                // return whether the service was removed.
                serviceAssemblyInstaller.Uninstall(savedState);
                _logger.InfoFormat("Uninstall of {0} was succesful.", ServiceName, MethodBase.GetCurrentMethod().Name);
            }
            catch (Exception e)
            {
                _logger.Error(
                    "Uninstallation of the service " + ServiceName + " failed. The reported failure reason is: ", e,
                    MethodBase.GetCurrentMethod().Name);
            }
        }

        private void CleanupServiceAndItsProcess(ServiceController serviceController)
        {
            // Returns at once for a null controller, a stopped service or one that does not accept
            // stop commands.
            if (serviceController == null || serviceController.Status == ServiceControllerStatus.Stopped || !serviceController.CanStop)
            {
                return;
            }

            // The process is killed first so that removing the service does not contend with a
            // still-running process.
            KillProcess();
            CleanupService();
        }

        private void KillProcess()
        {
            int serviceProcessPid;
            Process serviceProcess;

            try
            {
                // The lookup throws when the service reports process id 0; that and a missing
                // process are logged here and end the method.
                serviceProcessPid = GetProcessIdByServiceName(ServiceName);
                serviceProcess = Process.GetProcessById(serviceProcessPid);
            }
            catch (Exception e)
            {
                _logger.Info($@"Unable to find process for {ServiceName} service: {e}", MethodBase.GetCurrentMethod().Name);
                return;
            }

            if (serviceProcessPid == 0 || serviceProcess == null)
            {
                _logger.Info("Process for " + ServiceName + " service not found.", MethodBase.GetCurrentMethod().Name);
                return;
            }

            try
            {
                _logger.InfoFormat("Killing service process {0}.", ServiceName,
                    MethodBase.GetCurrentMethod().Name);
                serviceProcess.Kill();
                _logger.InfoFormat("The service process {0} was killed.", ServiceName,
                    MethodBase.GetCurrentMethod().Name);
            }
            catch (Exception e)
            {
                _logger.Info($@"An exception occurred while killing process with pid {serviceProcessPid} : {e}", MethodBase.GetCurrentMethod().Name);

                // Fallback: taskkill with /f forces the process with this pid to end.
                var command = $@"/c taskkill /pid {serviceProcessPid} /f";

                // The command is only launched; the success message below is written without
                // waiting for it to finish.
                ExecuteCommandInCmd(command);
                _logger.InfoFormat("The process with pid {0} was successfully stopped via cmd.exe.", serviceProcessPid, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void CleanupService()
        {
            try
            {
                _logger.DebugFormat("Uninstalling service {0}", ServiceName, MethodBase.GetCurrentMethod().Name);
                UninstallServiceViaAssemblyInstaller();
                _logger.InfoFormat("The service {0} was successfully stopped and uninstalled.", ServiceName,
                    MethodBase.GetCurrentMethod().Name);
            }
            catch (Exception e)
            {
                _logger.Info($@"An exception occurred while uninstalling {ServiceName} service: {e}", MethodBase.GetCurrentMethod().Name);

                // Double quotes are removed from the name so it cannot close the quoted argument
                // of sc delete early.
                var quotedServiceName = ServiceName?.Replace("\"", string.Empty);
                var command = $@"/c sc delete ""{quotedServiceName}""";

                ExecuteCommandInCmd(command);
                _logger.InfoFormat("The service {0} was successfully stopped and uninstalled via cmd.exe.", ServiceName, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void ExecuteCommandInCmd(string command)
        {
            // "/c" makes cmd.exe exit after the command, and UseShellExecute must be false for
            // CreateNoWindow to take effect.
            var procStartInfo = new ProcessStartInfo
            {
                FileName = @"cmd.exe",
                CreateNoWindow = true,
                UseShellExecute = false,
                Arguments = command
            };
            // Neither waits for the process to exit nor checks its exit code.
            Process.Start(procStartInfo);
        }

        private void UninstallServiceViaAssemblyInstaller()
        {
            var serviceAssemblyInstaller = new AssemblyInstaller
            {
                Assembly = _serviceAssembly,
                UseNewContext = true
            };
            IDictionary savedState = new Hashtable();
            serviceAssemblyInstaller.Uninstall(savedState);
        }

        private int GetProcessIdByServiceName(string serviceName)
        {
            // Backslashes are doubled before quotes are escaped, so the backslash added before a
            // quote is not doubled again; "a'b" becomes "a\'b" in the WQL string literal.
            string escapedServiceName = serviceName?.Replace("\\", "\\\\").Replace("'", "\\'");
            string query = "\r\nSELECT ProcessID\r\n  FROM Win32_Service\r\n WHERE Name = '" + escapedServiceName + "'";
            ManagementObjectSearcher searcher = new ManagementObjectSearcher(query);
            ManagementObjectCollection collection = searcher.Get();
            int resultProcessID = 0;
            // If several rows match, the loop leaves the last row's id.
            if (collection.Count > 0)
            {
                foreach (ManagementObject obj in collection)
                {
                    // WMI returns ProcessID as an unsigned 32-bit value, so it is unboxed as uint
                    // before the cast to int.
                    resultProcessID = (int)((uint)obj["ProcessID"]);
                }
            }
            // A stopped service reports ProcessID 0, so that case throws InvalidOperationException
            // instead of returning an id.
            if (resultProcessID == 0)
            {
                throw new InvalidOperationException("In attempt to kill a service '" + serviceName +
                    "', process ID for service is 0.");
            }
            return resultProcessID;
        }

        /// <summary>
        /// Reads the same live status as RefreshServiceStatus but returns it without updating the
        /// cached ServiceStatus.
        /// </summary>
        public ServiceControllerStatusEx GetServiceStatus()
        {
            using (var controller = new ServiceController(ServiceName))
            {
                try
                {
                    return (ServiceControllerStatusEx)controller.Status;
                }
                catch (InvalidOperationException)
                {
                    return ServiceControllerStatusEx.NotInstalled;
                }
            }
        }
    }
}
