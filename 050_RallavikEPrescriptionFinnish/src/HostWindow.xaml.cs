/*
 * Hosts a browser in a window and re-raises its Navigating and LoadCompleted events with this
 * window as sender, while UpdateAddress lets callers point it at a new address.
 */
using System;
using System.Windows.Navigation;
using Rallavik.EPrescription.Finnish.Properties;

namespace Rallavik.EPrescription.Finnish
{
    public partial class HostWindow
    {
        public event EventHandler<NavigatingCancelEventArgs> Navigating;
        public event EventHandler<NavigationEventArgs> LoadCompleted;

        public HostWindow()
        {
            // These calls run before InitializeComponent creates the Browser control.
            IEFeatureHelper.EnableTabbedBrowsing();
            IEFeatureHelper.EnablePopupWindows();

            InitializeComponent();
            Title = Properties.Resources.WindowTitle;
        }

        public void UpdateAddress(Uri address)
        {
            Browser.Source = address;
        }

        private void WebBrowser_LoadCompleted(object sender, NavigationEventArgs e)
        {
            if (LoadCompleted != null)
            {
                LoadCompleted(this, e);
            }
        }

        private void Browser_Navigating(object sender, NavigatingCancelEventArgs e)
        {
            if (Navigating != null)
            {
                // The same args object is passed on, so a subscriber that sets Cancel affects this
                // navigation.
                Navigating(this, e);
            }
        }
    }
}
