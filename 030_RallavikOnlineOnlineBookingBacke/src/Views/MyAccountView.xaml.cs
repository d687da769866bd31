/*
 * Code-behind that receives its view model through Unity property injection into DataContext and
 * ties the view model to the control's lifetime. On Loaded it runs the initialize command, then
 * OnLoad; on Unloaded it calls OnUnLoad.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using System.Windows;
using System.Windows.Controls;
using Unity;


namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    /// <summary>
    /// Interaction logic for MyAccountView.xaml
    /// </summary>
    public partial class MyAccountView : UserControl
    {
        public MyAccountView()
        {
            this.InitializeComponent();

            this.Loaded += MyAccountView_Loaded;
            this.Unloaded += MyAccountView_Unloaded;
        }

        [Dependency]
        public MyAccountViewModel MyAccountViewModel
        {
            get { return this.DataContext as MyAccountViewModel; }
            set { this.DataContext = value; }
        }

        private void MyAccountView_Loaded(object sender, RoutedEventArgs e)
        {
            // WPF can raise Loaded more than once, so initialization reruns each time; a
            // DataContext of another type makes the property null and this throws.
            MyAccountViewModel.InitializeViewModelCommand.Execute(null);
            MyAccountViewModel.OnLoad();
        }

        private void MyAccountView_Unloaded(object sender, RoutedEventArgs e)
        {
            MyAccountViewModel.OnUnLoad();
        }
    }
}
