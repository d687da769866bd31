/*
 * Page built on pageBase; constructing it only builds its XAML-declared content.
 */
using System.Windows;

using Syncfusion.Windows.Controls;
using Syncfusion.Windows.Controls.Grid;

namespace Rallavik.UI.Wpf.View
{
    public partial class IcelandSjukraView : Base.pageBase
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public IcelandSjukraView()
        {
            // Builds the page's element tree from its XAML.
            InitializeComponent();
        }
    }
}
