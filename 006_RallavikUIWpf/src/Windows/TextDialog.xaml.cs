/*
 * Modal text-entry dialog whose OK and Cancel buttons set DialogResult, so ShowDialog returns true
 * or false, and the caller then reads ResponseText.
 */
using System.Windows;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for TextDialog.xaml
    /// </summary>
    public partial class TextDialog : Window
    {
        public TextDialog()
        {
            InitializeComponent();
        }
        public string ResponseText
        {
            get { return DialogText.Text; }
            set { DialogText.Text = value; }
        }
        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult on a window opened with ShowDialog already ends the dialog, and
            // the caller receives this value.
            DialogResult = true;
            Close();
        }
        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }
        /// <summary>
        /// Write-only; one value sets both limits, so 50 allows at most 50 characters and up to 50
        /// visible lines.
        /// </summary>
        public int MaxLength
        {
            set 
            { 
                DialogText.MaxLength = value; 
                DialogText.MaxLines = value; 
            } 
        }
    } 
}
