/*
 * View built on frmBase whose only behaviour is creating its XAML-declared content when
 * constructed.
 */
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.UserControls;

namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Interaction logic for ConnectToSv3ItemView.xaml
    /// </summary>
    public partial class ConnectToSv3ItemView : Base.frmBase
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public ConnectToSv3ItemView()
        {
            // Loads the matching XAML markup; without this call the view shows none of its
            // declared elements.
            InitializeComponent();
        }
    }
}
