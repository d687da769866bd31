// Stand-in for GridDataControl.Model (Syncfusion.Grid.Wpf, not served): its Table and View, QueryCellInfo, the cell styles
// by [row, column] and RowStyles, as 006 calls them. Rows count as in the grid: row 0 is the header, record i is row i + 1.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Media;

namespace Syncfusion.Windows.Controls.Grid
{
    public partial class GridDataControlModel
    {
        private readonly GridDataControl _grid;

        public GridDataControlModel(GridDataControl grid)
        {
            _grid = grid;
        }

        private GridDataTable table;

        public GridDataTable Table
        {
            get { return table ?? (table = new GridDataTable(_grid)); }
        }

        public GridDataView View
        {
            get { return new GridDataView(_grid); }
        }

        private readonly GridRowStyles rowStyles = new GridRowStyles();

        /// <summary>Row backgrounds set by row index; the grid paints a row with its style when the row loads.</summary>
        public GridRowStyles RowStyles
        {
            get { return rowStyles; }
        }

        /// <summary>Asked for each cell of a row when the grid loads the row (header row 0 is not loaded as a row).</summary>
        public event GridQueryCellInfoEventHandler QueryCellInfo;

        /// <summary>The style of a cell: its row's record (none for the header row 0 or past the last record).</summary>
        public GridDataStyleInfo this[int rowIndex, int columnIndex]
        {
            get
            {
                object record = rowIndex > 0 && rowIndex <= _grid.Items.Count ? _grid.Items[rowIndex - 1] : null;
                var style = new GridDataStyleInfo
                {
                    CellType = rowIndex == 0 ? "HeaderCell" : "TextBox",
                    CellIdentity = new GridDataCellIdentity { Record = record }
                };
                SetCellValue(style, rowIndex, columnIndex, record);
                return style;
            }
        }

        internal void OnLoadingRow(DataGridRow row)
        {
            int rowIndex = row.GetIndex() + 1;
            if (QueryCellInfo != null)
            {
                for (int columnIndex = 0; columnIndex < _grid.Columns.Count; columnIndex++)
                {
                    var cell = new GridCellInfo(rowIndex, columnIndex);
                    QueryCellInfo(this, new GridQueryCellInfoEventArgs(cell, this[rowIndex, columnIndex]));
                }
            }
            GridRowStyle style;
            if (rowStyles.TryGet(rowIndex, out style) && style.Background != null)
                row.Background = style.Background;
            else
                row.ClearValue(Control.BackgroundProperty);
        }
    }

    public class GridRowStyles
    {
        private readonly Dictionary<int, GridRowStyle> styles = new Dictionary<int, GridRowStyle>();

        public GridRowStyle this[int rowIndex]
        {
            get
            {
                GridRowStyle style;
                if (!styles.TryGetValue(rowIndex, out style))
                    styles[rowIndex] = style = new GridRowStyle();
                return style;
            }
        }

        internal bool TryGet(int rowIndex, out GridRowStyle style)
        {
            return styles.TryGetValue(rowIndex, out style);
        }
    }

    public class GridRowStyle
    {
        public Brush Background { get; set; }
    }

    public class GridCellInfo
    {
        public GridCellInfo(int rowIndex, int columnIndex)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
        }

        public int RowIndex { get; private set; }
        public int ColumnIndex { get; private set; }
    }

    public class GridQueryCellInfoEventArgs : System.EventArgs
    {
        public GridQueryCellInfoEventArgs(GridCellInfo cell, GridDataStyleInfo style)
        {
            Cell = cell;
            Style = style;
        }

        public GridCellInfo Cell { get; private set; }
        public GridDataStyleInfo Style { get; private set; }
    }

    public delegate void GridQueryCellInfoEventHandler(object sender, GridQueryCellInfoEventArgs e);

    public class GridDataTable
    {
        /// <summary>
        /// A column sorted by a header click is first handed to SortColumnsChanging (006's frmPatinetBalanceReport sets a
        /// comparer there); a column given a CustomComparer is sorted with it in the direction the handler sets.
        /// </summary>
        public GridDataTable(GridDataControl grid)
        {
            grid.Sorting += (sender, e) =>
            {
                var column = new GridDataSortColumn
                {
                    ColumnName = e.Column.SortMemberPath,
                    SortDirection = e.Column.SortDirection == ListSortDirection.Ascending ? ListSortDirection.Descending : ListSortDirection.Ascending
                };
                if (SortColumnsChanging != null)
                    SortColumnsChanging(grid, new GridDataSortColumnsChangingEventArgs(new[] { column }));
                var view = CollectionViewSource.GetDefaultView(grid.ItemsSource) as ListCollectionView;
                if (column.CustomComparer == null || view == null)
                    return;
                e.Handled = true;
                e.Column.SortDirection = column.SortDirection;
                view.CustomSort = new DirectedComparer(column.CustomComparer, column.SortDirection);
            };
        }

        public event GridDataSortColumnsChangingEventHandler SortColumnsChanging;

        private class DirectedComparer : System.Collections.IComparer
        {
            private readonly IComparer<object> _comparer;
            private readonly int _sign;

            public DirectedComparer(IComparer<object> comparer, ListSortDirection direction)
            {
                _comparer = comparer;
                _sign = direction == ListSortDirection.Ascending ? 1 : -1;
            }

            public int Compare(object x, object y)
            {
                return _sign * _comparer.Compare(x, y);
            }
        }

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

    public class GridDataSortColumn
    {
        public string ColumnName { get; set; }
        public ListSortDirection SortDirection { get; set; }
        public IComparer<object> CustomComparer { get; set; }
    }

    public class GridDataSortColumnsChangingEventArgs : System.EventArgs
    {
        public GridDataSortColumnsChangingEventArgs(IList<GridDataSortColumn> addedItems)
        {
            AddedItems = addedItems;
        }

        public IList<GridDataSortColumn> AddedItems { get; private set; }
    }

    public delegate void GridDataSortColumnsChangingEventHandler(object sender, GridDataSortColumnsChangingEventArgs args);
}
