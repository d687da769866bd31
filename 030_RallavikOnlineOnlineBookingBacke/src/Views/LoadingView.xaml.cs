/*
 * Shows only its XAML content and is displayed while the account check runs.
 */
using System.Windows.Controls;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    public partial class LoadingView : UserControl
    {
        public LoadingView()
        {
            InitializeComponent();
        }
    }
}
