/*
 * Entry point that configures log4net and discovers task sources before deciding how to run. With
 * no arguments it hands an OpusService to the service control manager. Otherwise only the first
 * argument is read, and each switch may start with - or /. Console mode runs the service in this
 * process until Escape is pressed. Install and uninstall go through ServiceHelper, using the
 * installer's service name.
 */
using System;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using Rallavik.Service.Logging;
using log4net;

namespace Rallavik.Service
{
	internal static class Program
	{
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
		public static void Main(string[] args)
		{
			var log4NetConfigurator = new Log4NetConfigurator();
            log4NetConfigurator.Initialize(Assembly.GetEntryAssembly().Location);

    	    var compositor = new TaskFactoryCompositor();
 		    var taskFactories = compositor.FindAvailiableTaskSources();
			Logger.DebugFormat("{0} task sources located", taskFactories.Count());
			if (args == null || args.Length == 0)
			{
				ServiceBase[] servicesToRun = { new OpusService(taskFactories) };
				ServiceBase.Run(servicesToRun);
			}
			else
			{
				var serviceHelper = new ServiceHelper(ProjectInstaller.OpusServiceServiceName,Assembly.GetExecutingAssembly());
				string firstArg = args[0];

				switch (firstArg)
				{
					case "-console":
					case "/console":
						//Run as a console application
						Logger.Info("Starting Opus Service in console mode. Press Escape to exit program.");
						// Leaving the using block disposes the service, which stops its timer and
						// watcher. OnStop is not called in this mode.
						using (var backGroundWorker = new OpusService(taskFactories))
						{
							backGroundWorker.Start();
							ConsoleKeyInfo keyInfo;
							Logger.Debug("Press esc to exit.");
							do
							{
								keyInfo = Console.ReadKey();
							} while (keyInfo.Key != ConsoleKey.Escape);

							Logger.Info("Opus service recieved a stop command. Shutting down.");
						}
						break;
					case "-install":
					case "/install":
						serviceHelper.InstallService();
						Logger.Debug("Opus Service has been installed.");
						break;
					case "-uninstall":
					case "/uninstall":
						serviceHelper.UninstallService();
						Logger.Debug("Opus service has been uninstalled.");
						break;
					default:
						// Any other first argument prints the allowed switches and exits without
						// starting anything.
						Console.WriteLine("Invalid parameters. The only allowed parameters are \"-install\", \"-uninstall\" and \"-console\"");
						Console.WriteLine("Opus service will shut down now.");
						break;
				}
			}
		}
	}
}
