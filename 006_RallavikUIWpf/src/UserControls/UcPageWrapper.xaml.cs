/*
 * Hosts a Page inside Frame1. On unload it sets the frame's content to null, so the frame no
 * longer holds the page.
 */
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for UcPageWrapper.xaml
    /// </summary>
    public partial class UcPageWrapper : UserControl
    {
        public UcPageWrapper()
        {
            InitializeComponent();
            // Clears the frame's content when the frame is unloaded, so the frame keeps no
            // reference to the page.
            this.Frame1.Unloaded += (pSender, pArgs) => { this.Frame1.Content = null;};
        }

        public void LoadContent(Page page)
        {
            Frame1.Navigate(page);
        }


    }
}
