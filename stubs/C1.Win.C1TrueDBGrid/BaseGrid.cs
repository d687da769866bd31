// Stand-in for ComponentOne True DBGrid for WinForms: the grid's base class C1.Win.C1TrueDBGrid.BaseGrid.Frame, to which
// callers (007's frmNOTrygdRegning) cast the grid for its row count.
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid.BaseGrid
{
    public abstract class Frame : UserControl
    {
        public abstract int RowCount { get; }
    }
}
