using System.Windows;
using Syncfusion.Windows.Controls;
using Syncfusion.Windows.Controls.Grid;

namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Perio statistics page
    /// </summary>
    public partial class PerioStatisticsView : Base.pageBase
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public PerioStatisticsView()
        {
            // Builds the filter group boxes, button row and Grid from the XAML; touching those
            // fields before this call fails.
            InitializeComponent();
        }
    }
}
