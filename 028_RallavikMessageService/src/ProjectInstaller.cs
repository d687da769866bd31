/*
 * Registers the program as a Windows service when the .NET installer tooling runs it: the service
 * runs under the LocalSystem account and takes its name from the executing assembly.
 */
using System.Configuration.Install;
using System.Reflection;
using System.ServiceProcess;
namespace Rallavik.MessageService
{
    [System.ComponentModel.RunInstaller(true)]
    public class ProjectInstaller : Installer
    {
        private ServiceProcessInstaller process;
        private ServiceInstaller service;

        public ProjectInstaller()
        {
            process = new ServiceProcessInstaller();
            process.Account = ServiceAccount.LocalSystem; 
            service = new ServiceInstaller(); 
            // Renaming the assembly changes the name the service is installed under.
            service.ServiceName = Assembly.GetExecutingAssembly().GetName().Name;
            service.Description = "WCF service for Opus messaging";
            Installers.Add(process);
            Installers.Add(service);
        }

        
    }
}
