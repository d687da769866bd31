using System.Windows;

namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Interaction logic for SmsStatusView.xaml
    /// </summary>
    public partial class SmsStatusView : Base.frmBase
    {
        /// <summary>
        /// Field population and the OK button's behavior are handled outside this class.
        /// </summary>
        public SmsStatusView()
        {
            // Must run first so the named controls exist before use.
            InitializeComponent();
        }
    }
}
