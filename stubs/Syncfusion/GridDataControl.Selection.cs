// Stand-in for Syncfusion's GridDataControl.ListBoxSelectionMode (006's school picker): how many rows may be chosen,
// handed on to the DataGrid's selection mode (One: a single row; MultiExtended: several, with ctrl/shift).
using System.Windows.Controls;

namespace Syncfusion.Windows.Controls.Grid
{
    public partial class GridDataControl
    {
        public GridSelectionMode ListBoxSelectionMode
        {
            get { return SelectionMode == DataGridSelectionMode.Extended ? GridSelectionMode.MultiExtended : GridSelectionMode.One; }
            set { SelectionMode = value == GridSelectionMode.MultiExtended ? DataGridSelectionMode.Extended : DataGridSelectionMode.Single; }
        }
    }
}
