// Stand-in for GridDataControl.Model (Syncfusion.Grid.Wpf, not served): its Table and View, as 006 calls them.
using System.ComponentModel;
using System.Windows.Data;

namespace Syncfusion.Windows.Controls.Grid
{
    public class GridDataControlModel
    {
        private readonly GridDataControl _grid;

        public GridDataControlModel(GridDataControl grid)
        {
            _grid = grid;
        }

        public GridDataTable Table
        {
            get { return new GridDataTable(); }
        }

        public GridDataView View
        {
            get { return new GridDataView(_grid); }
        }
    }

    public class GridDataTable
    {
        /// <summary>
        /// The stand-in grid (a DataGrid) does not group rows: every row is always shown, so there is nothing to expand.
        /// </summary>
        public void ExpandAllGroups()
        {
        }
    }

    public class GridDataView
    {
        private readonly GridDataControl _grid;

        public GridDataView(GridDataControl grid)
        {
            _grid = grid;
        }

        /// <summary>
        /// Re-reads the rows of the grid's source.
        /// </summary>
        public void Refresh()
        {
            ICollectionView view = CollectionViewSource.GetDefaultView(_grid.ItemsSource);
            if (view != null)
                view.Refresh();
        }
    }
}
