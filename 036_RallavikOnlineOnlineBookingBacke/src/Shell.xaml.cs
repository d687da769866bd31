using System.Windows;

namespace Rallavik.Online.OnlineBooking.Backend.Client.GUI
{
    /// <summary>
    /// Main window: the navigation region on the left, the main region beside it.
    /// </summary>
    public partial class Shell : Window
    {
        public Shell()
        {
            InitializeComponent();
        }
    }
}
