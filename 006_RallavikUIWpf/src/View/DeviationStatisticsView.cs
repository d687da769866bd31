using System.Windows;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Deviation statistics view
    /// </summary>
    public partial class DeviationStatisticsView : Base.frmBase
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public DeviationStatisticsView()
        {
            // Creates the time interval, organisation selection and button row grids; code using
            // those names must come after this call.
            InitializeComponent();
        }
    }
}
