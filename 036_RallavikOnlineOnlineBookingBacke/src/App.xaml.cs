using System.Windows;

namespace Rallavik.Online.OnlineBooking.Backend.Client.GUI
{
    /// <summary>
    /// Starts the configuration client: the bootstrapper builds the container, the module catalog and the shell.
    /// </summary>
    public partial class App : Application
    {
        protected override void OnStartup(StartupEventArgs e)
        {
            base.OnStartup(e);
            new Bootstrapper().Run();
        }
    }
}
