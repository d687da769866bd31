/*
 * Installer found through RunInstaller(true) that registers the service as LocalSystem with
 * automatic start. It uses a fixed name, which Program and ServiceHelper share through the
 * OpusServiceServiceName constant.
 */
using System;
using System.ComponentModel;
using System.Configuration.Install;

namespace Rallavik.Service
{
	[RunInstaller(true)]
	public class ProjectInstaller : Installer
	{
		public const string OpusServiceServiceName = "OpusService";
		private System.ServiceProcess.ServiceProcessInstaller _serviceProcessInstaller1;
		private System.ServiceProcess.ServiceInstaller _serviceInstaller1;
		private readonly System.ComponentModel.Container _components;

		public ProjectInstaller()
		{
			InitializeComponent();
		}

		protected override void Dispose(Boolean disposing)
		{
			if (disposing && _components != null)
			{
				_components.Dispose();
			}

			base.Dispose(disposing);
		}
		 #region Component Designer generated code

		private void InitializeComponent()
		{
			_serviceProcessInstaller1 = new System.ServiceProcess.ServiceProcessInstaller();
			_serviceInstaller1 = new System.ServiceProcess.ServiceInstaller();
			// 
			// serviceProcessInstaller1
			// 
			_serviceProcessInstaller1.Account = System.ServiceProcess.ServiceAccount.LocalSystem;
			_serviceProcessInstaller1.Password = null;
			_serviceProcessInstaller1.Username = null;
			// 
			// BackGroundWorkerInstaller
			// 
			_serviceInstaller1.Description = "Service used to run Opus background tasks.";
			_serviceInstaller1.DisplayName = "Opus Service";
			_serviceInstaller1.ServiceName = OpusServiceServiceName;
			_serviceInstaller1.StartType = System.ServiceProcess.ServiceStartMode.Automatic;
			// 
			// ProjectInstaller
			// 
			this.Installers.AddRange(new Installer[] { _serviceProcessInstaller1, _serviceInstaller1});

		}
		 #endregion
	}
}
