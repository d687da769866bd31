/*
 * Starts the viewer: it makes sure a main window exists, can embed that window in a host window,
 * and then serves pipe requests until exit. On exit it disposes the pipe before the window.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Interop;

namespace Rallavik.SfmLocalViewer
{
    public partial class App : Application
    {
        private PipeServer _pipe;

        private async void Application_Startup(object sender, StartupEventArgs e)
        {
            if (Current.MainWindow == null)
            {
                Current.MainWindow = new MainWindow();
            }
            string userDataFolder = "";
            // The first argument is parsed as a host window handle and becomes the window's parent
            // through SetParent. The second argument becomes the pipe name suffix.
            if (e.Args.Length > 0)
            {
                long.TryParse(e.Args[0], out var handle);
                var windowHandleHelper = new WindowInteropHelper(Current.MainWindow);
                SetParent(windowHandleHelper.Handle, new IntPtr(handle));
                userDataFolder += e.Args[1];
            }

            _pipe = new PipeServer(userDataFolder);
            await _pipe.StartAsync();
        }

        private async void Application_Exit(object sender, ExitEventArgs e)
        {
            await _pipe.StopAsync();
            (Current.MainWindow as MainWindow)?.Dispose();
        }

        [DllImport("user32.dll")]
        private static extern IntPtr SetParent(IntPtr hWndChild, IntPtr hWndNewParent);
    }
}
