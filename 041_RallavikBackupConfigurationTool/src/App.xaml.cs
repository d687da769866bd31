/*
 * Starts the application by setting up log4net and registering the dialog and window-mapping
 * services as singletons. It then builds the main view model from a configuration handler and the
 * resolved dialog service, and shows the main window bound to it.
 */
using System;
using System.Windows;
using Rallavik.Backup.ConfigurationTool.ViewModel;
using Rallavik.Backup.ConfigurationTool.View;
using Rallavik.Backup.ConfigurationTool.Service;
using log4net;
using log4net.Config;

namespace Rallavik.Backup.ConfigurationTool
{
	/// <summary>
	/// Interaction logic for App.xaml
	/// </summary>
	public partial class App : Application
	{
		protected override void OnStartup(StartupEventArgs e)
		{
			base.OnStartup(e);
			// Tags this run with a random number in the log4net global context, where log layouts
			// can read it as "id".
			log4net.GlobalContext.Properties["id"] = new System.Random().Next(0, Int32.MaxValue);
			// Logging is configured before the first Logger call so that the start message is
			// written with that configuration.
			XmlConfigurator.Configure();
			Logger.Debug("Starting program.");

			// Both registrations must come before the Resolve call below, which needs the dialog
			// service to be registered already.
			ServiceLocator.RegisterSingleton<IDialogService, DialogService>();
			ServiceLocator.RegisterSingleton<WindowViewModelMapping.IWindowViewModelMappings, WindowViewModelMapping.WindowViewModelMappings>();

			var configurationHandler = new BackupServiceConfigurationHandler();
			var dialogService = ServiceLocator.Resolve<IDialogService>();
			var mainViewModel = new BackupSettingsMainViewModel(configurationHandler, dialogService);
			var view = new BackupSettingsMainView() { DataContext = mainViewModel };
			view.Show();
		}

		private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
	}
}
