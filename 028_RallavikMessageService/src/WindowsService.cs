/*
 * Runs the message service as a Windows service. Main configures log4net and sets the current
 * directory to the executable's folder, so relative files such as TargetSystems.xml resolve. It
 * then constructs the service, whose constructor blocks in ServiceBase.Run. OnStart opens a WCF
 * ServiceHost for MessageService, starts target-system auto-refresh when HasMultipleDatabases is
 * set, and may send the service URL to Galbemex. OnStop closes the host and stops auto-reading.
 * The static host field is the state shared between start and stop.
 */
using System;
using System.IO;
using System.Reflection;
using System.ServiceModel;
using System.ServiceProcess;
using log4net;
using log4net.Config;
using Rallavik.BusinessLogic.Helpers;
using Rallavik.MessageService.Properties;

namespace Rallavik.MessageService
{
    public class WindowsService : ServiceBase
    {
        public static ILog logger = new ServiceLogger<WindowsService>();
        public static ServiceHost hostMessageService = null;

        public WindowsService()
        {
            ServiceName = Assembly.GetExecutingAssembly().GetName().Name;
            // Run blocks until the service stops, so constructing the object covers the whole
            // service lifetime.
            ServiceBase.Run(this);
        }

        public static void Main()
        {
            try
            {
                XmlConfigurator.Configure();

                Directory.SetCurrentDirectory(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location));

                logger.Debug("Entering Main()");

                new WindowsService();
            }
            catch (Exception e)
            {
                // Startup errors are logged, not rethrown, so the process simply exits.
                logger.Error("An error has occurred: " + e.ToString());
            }
        }

        protected override void OnStart(string[] args)
        {
            try
            {
                logger.Debug("Entering OnStart()");
                logger.Info("---> Starting service, version " + Assembly.GetExecutingAssembly().GetName().Version?.ToString() + " ...");

                // Sending the URL happens only after the host has opened successfully; an
                // exception skips it.
                OpenMessageService();

                if (Properties.Settings.Default.UsingGalbemex)
                {
                    this.SendOpusMessageServiceUrlToGalbemex();
                }

            }
            catch (Exception e)
            {
                logger.Error(e);
            }
        }

        private void SendOpusMessageServiceUrlToGalbemex()
        {
            MessageService.Instance().SendOpusMessageServiceUrlToGalbemex();
        }

        protected override void OnStop()
        {
            try
            {
                logger.Debug("Entering OnStop()");
                logger.Info("Stopping service...");

                // The host is null if OnStart failed before opening it; StopAutoRead runs in
                // either case.
                if (hostMessageService != null)
                    CloseMessageService();

                MessageService.Instance().StopAutoRead();

                logger.Info("<--- Service stopped");
            }
            catch (Exception e)
            {
                logger.Error(e);
            }
        }

        /// <summary>
        /// Auto-refresh stops before the host closes. Nulling the field lets a later open create a
        /// fresh host.
        /// </summary>
        private static void CloseMessageService()
        {
            logger.Info("Closing MessageService...");
            MessageService.Instance().StopAutoRefreshingTargetSystems();
            hostMessageService.Close();
            hostMessageService = null;
        }

        private void OpenMessageService()
        {
            logger.Info("Opening MessageService...");

            // A host left from an earlier start is closed first, so only one host is ever open.
            if (hostMessageService != null)
                CloseMessageService();
            
            hostMessageService = new ServiceHost(typeof(MessageService));
            hostMessageService.Open();
            
            if (Properties.Settings.Default.HasMultipleDatabases)
            {
                MessageService.Instance().StartAutoRefreshingTargetSystems();
            }

            logger.Info("MessageService opened successfully.");
        }
    }
}
