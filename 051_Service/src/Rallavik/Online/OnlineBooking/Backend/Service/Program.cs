/*
 * Runs the backend either as a Windows service or as a command-line tool. Main first sets a random
 * log id, configures log4net and starts the backend bootstrapper, whichever mode follows. With no
 * arguments it hands a BackendService to the service control dispatcher. With arguments it runs
 * the service in the console or installs, uninstalls, starts, stops or restarts it through
 * ServiceHelper. ProjectInstaller builds the service name from the configured account number, and
 * ServiceHelper gets that name by creating a ProjectInstaller.
 */
using System;
using System.Reflection;
using System.ComponentModel;
using System.ServiceProcess;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using log4net.Config;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    public static class Program
    {
        /// <summary>
        /// Set only after the bootstrapper has started, so it stays null until then; the
        /// unhandled-exception handler checks for this.
        /// </summary>
        private static ILog _logger;

        public static void Main(string[] args)
        {
            // Set a unique random id for log statements.
            log4net.GlobalContext.Properties["id"] = new Random().Next(0, Int32.MaxValue);

            // Configure log4net
            XmlConfigurator.Configure();

            // Start the backend
            RallavikBackendBootstrapper.Start();

            var version = Assembly.GetExecutingAssembly().GetName().Version;
            _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
            // The assembly version is logged here, not the Belsavel.Version constant.
            _logger.InfoFormat("Rallavik online Backend service. Version: {0}", version, "Main");
            _logger.InfoFormat("Service command line is: \"{0}\"", Environment.CommandLine, "Main");
            _logger.Info("Current environment: " + RallavikDesktopAppConfiguration.Environment, "Main");

            // Setup global unhandled exception handling
            AppDomain.CurrentDomain.UnhandledException += CurrentDomainOnUnhandledException;

            // Determine if the service is started from the Service Control Dispatcher,
            // or if it is started as a Console application.
            // No arguments means started from Service Control Dispatcher.
            if (args.Length == 0)
            {
                // Run the service
                var servicesToRun = new ServiceBase[] { new BackendService() };
                // Blocks until the dispatcher stops every service in the array.
                ServiceBase.Run(servicesToRun);
            }
            else
            {
                // Console mode.
                var serviceHelper = new ServiceHelper(_logger, new ProjectInstaller().ServiceName, Assembly.GetExecutingAssembly());

                // Check if the service should only run once
                const string runOnceParameterName = "-runonce";
                // The run-once flag is read only from the second argument, as in "-console
                // -runonce"; given first, it falls to the default case and throws.
                const string runOnceParameterName2 = "/runonce";
                var runOnce = false;
                if (args.Length > 1 && (args[1] == runOnceParameterName || args[1] == runOnceParameterName2))
                    runOnce = true;

                // Handle arguments
                switch (args[0])
                {
                    // Matching is case-sensitive, so "-Console" is rejected as an invalid
                    // parameter.
                    case "-console":
                    case "/console":
                        // Start server in console mode
                        Console.WriteLine("Starting Rallavik Online Backend Service in console mode.");
                        _logger.Info("Starting Rallavik Online Backend Service in console mode.", "Main");
                        // Set version in console title
                        Console.Title = "Rallavik Online Backend Service v" + version.ToString();
                        // Start service
                        var serv = new BackendService();
                        // The service runs in this process while the loop below keeps the console
                        // open until Escape is pressed.
                        serv.Start(runOnce: runOnce);
                        // Wait for user input
                        Console.WriteLine("Press esc to exit.");
                        while (Console.ReadKey().Key != ConsoleKey.Escape) ;
                        // Stop service
                        if (!runOnce)
                            serv.Stop();

                        // In run-once mode Stop is not called after Escape.
                        break;

                    case "-install":
                    case "/install":
                        serviceHelper.InstallService();
                        Console.WriteLine("Service installed.");
                        break;

                    case "-uninstall":
                    case "/uninstall":
                        serviceHelper.UninstallService();
                        Console.WriteLine("Service uninstalled.");
                        break;

                    case "-start":
                    case "/start":
                        serviceHelper.StartService();
                        Console.WriteLine("Service started.");
                        break;

                    case "-stop":
                    case "/stop":
                        serviceHelper.StopService();
                        Console.WriteLine("Service stopped.");
                        break;

                    case "-restart":
                    case "/restart":
                        // Restart is a stop followed by a start, so it needs the service to be
                        // installed.
                        serviceHelper.StopService();
                        serviceHelper.StartService();
                        Console.WriteLine("Service restarted.");
                        break;

                    case "-help":
                    case "/help":
                        // Prints usage text; the "-?" and "/?" forms listed in it are not cases in
                        // this switch and end in the default case.
                        Console.WriteLine(string.Format(@"
-install, -?, /?
    Installs the Rallavik Online Booking service.

-uninstall, -?, /?
    Stops the Rallavik Online Booking service if running and then uninstalls it.
    
-start, -?, /?
    Starts a previously installed Rallavik Online Booking service.

-stop, -?, /?
    Stops running Rallavik Online Booking service.

-restart, -?, /?
    Restarts the Rallavik Online Booking service.

-help, -?, /?
    Shows this message.

"));
                        break;

                    default:
                        Console.WriteLine("Invalid parameters. The only allowed parameters are \"-install\", \"-uninstall\", \"-start\", \"-restart\" and \"-stop\"");
                        // The exception is not caught here, so it raises the UnhandledException
                        // event registered above, which logs it as fatal.
                        throw new NotSupportedException(args[0]);
                }
            }
        }

        /// <summary>
        /// Only logs the exception; it does not stop the process from ending.
        /// </summary>
        private static void CurrentDomainOnUnhandledException(object sender, UnhandledExceptionEventArgs unhandledExceptionEventArgs)
        {
            if (_logger != null)
                _logger.FatalFormat("An unhandled exception caused the application to crash. The offending exception is: {0}", unhandledExceptionEventArgs.ExceptionObject.ToString(), "CurrentDomainOnUnhandledException");
        }
    }

    [RunInstaller(true)]
    public partial class ProjectInstaller : System.Configuration.Install.Installer
    {
        /// <summary>
        /// Static, so each new ProjectInstaller overwrites it; OnBeforeInstall uses whichever
        /// logger was set last.
        /// </summary>
        private static ILog _logger;

        /// <summary>
        /// The designer name is overwritten with "RallavikOnline " plus the configured account
        /// number. For account 1234 this gives "RallavikOnline 1234". Program also builds a
        /// ProjectInstaller to get this name, so every console command needs the configuration to
        /// load.
        /// </summary>
        public ProjectInstaller()
        {
            _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
            // Must run first, since it creates serviceInstaller1, whose designer name and display
            // name are replaced below.
            InitializeComponent();

            // Configure service name from account number
            var configuration = new ConfigurationHandler();
            // Every console command creates a ProjectInstaller, so a failure to load the
            // configuration here stops every one of them.
            configuration.LoadConfiguration(null);
            var serviceName = "RallavikOnline " + configuration.ServiceConfiguration.AccountNumber;
            this.serviceInstaller1.ServiceName = serviceName;
            this.serviceInstaller1.DisplayName = serviceName;
        }

        protected override void OnBeforeInstall(System.Collections.IDictionary savedState)
        {
            // The base installer runs its own steps first; the lines after it only log the
            // installing user and the service settings.
            base.OnBeforeInstall(savedState);
            _logger.Info("Before install", "OnBeforeInstall");
            // Get username for installing user
            var currentUserName = System.Security.Principal.WindowsIdentity.GetCurrent().Name;
            _logger.Info("Installing user: " + currentUserName, "OnBeforeInstall");
            // The designer sets this account to LocalService, with no user name or password.
            _logger.Info("Service account: " + serviceProcessInstaller1.Account, "OnBeforeInstall");
            _logger.Info("Service name: " + serviceInstaller1.ServiceName, "OnBeforeInstall");
            _logger.Info("Service display name: " + serviceInstaller1.DisplayName, "OnBeforeInstall");
        }

        internal string ServiceName
        {
            // Returns the account-based name set in the constructor, which ServiceHelper uses to
            // find the installed service.
            get { return serviceInstaller1.ServiceName; }
        }
    }
}
