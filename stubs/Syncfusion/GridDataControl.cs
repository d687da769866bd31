// Stand-in for Syncfusion.Windows.Controls.Grid.GridDataControl and its column/summary elements (Syncfusion.Grid.Wpf,
// not served). Only what 006's XAML sets and its code calls (column IsHidden/Width, Data.ISummaryColumn); the grid hands on to WPF's DataGrid: each VisibleColumn becomes a bound text column.
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.syncfusion.com/wpf", "Syncfusion.Windows.Controls.Grid")]

namespace Syncfusion.Windows.Controls.Grid
{
    public class GridDataControl : DataGrid
    {
        public GridDataControl()
        {
            VisibleColumns = new ObservableCollection<GridDataVisibleColumn>();
            GroupedColumns = new ObservableCollection<GridDataGroupColumn>();
            TableSummaryRows = new ObservableCollection<GridDataSummaryRow>();
            VisibleColumns.CollectionChanged += OnVisibleColumnsChanged;
            AutoGenerateColumns = true;
            IsReadOnly = true;
        }

        public ObservableCollection<GridDataVisibleColumn> VisibleColumns { get; set; }
        public ObservableCollection<GridDataGroupColumn> GroupedColumns { get; set; }
        public ObservableCollection<GridDataSummaryRow> TableSummaryRows { get; set; }

        public bool AutoPopulateColumns
        {
            get { return AutoGenerateColumns; }
            set { AutoGenerateColumns = value; }
        }

        public bool ShowAddNewRow
        {
            get { return CanUserAddRows; }
            set { CanUserAddRows = value; }
        }

        public bool ShowGroupDropArea { get; set; }

        public GridDataControlModel Model
        {
            get { return new GridDataControlModel(this); }
        }

        public event GridCellClickEventHandler CellClick;
        public event GridCellMouseControllerEventHandler CellMouseUp;

        protected override void OnMouseLeftButtonDown(System.Windows.Input.MouseButtonEventArgs e)
        {
            base.OnMouseLeftButtonDown(e);
            if (CellClick != null) CellClick(this, new GridCellClickEventArgs(Items.IndexOf(SelectedItem), CurrentColumn == null ? -1 : CurrentColumn.DisplayIndex, e.ClickCount));
        }

        protected override void OnMouseLeftButtonUp(System.Windows.Input.MouseButtonEventArgs e)
        {
            base.OnMouseLeftButtonUp(e);
            if (CellMouseUp != null) CellMouseUp(this, new GridCellMouseControllerEventArgs(Items.IndexOf(SelectedItem), CurrentColumn == null ? -1 : CurrentColumn.DisplayIndex));
        }

        private void OnVisibleColumnsChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            Columns.Clear();
            foreach (GridDataVisibleColumn column in VisibleColumns)
            {
                var gridColumn = new DataGridTextColumn { Header = column.HeaderText ?? column.MappingName, Binding = new Binding(column.MappingName) };
                column.GridColumn = gridColumn;
                column.Apply();
                Columns.Add(gridColumn);
            }
        }
    }

    public class GridDataVisibleColumn : DependencyObject
    {
        private bool isHidden;
        private GridDataControlLength width = new GridDataControlLength(1.0, GridControlLengthUnitType.Auto);

        public string MappingName { get; set; }
        public string HeaderText { get; set; }
        public GridDataColumnStyle ColumnStyle { get; set; }
        public GridDataColumnStyle HeaderStyle { get; set; }

        /// <summary>A hidden column stays in VisibleColumns; its grid column is collapsed.</summary>
        public bool IsHidden
        {
            get { return isHidden; }
            set { isHidden = value; Apply(); }
        }

        public GridDataControlLength Width
        {
            get { return width; }
            set { width = value; Apply(); }
        }

        /// <summary>The DataGrid column the grid made for this column (null until the column is in a grid).</summary>
        internal DataGridColumn GridColumn { get; set; }

        internal void Apply()
        {
            if (GridColumn == null)
                return;
            GridColumn.Visibility = isHidden ? Visibility.Collapsed : Visibility.Visible;
            GridColumn.Width = width.ToDataGridLength();
        }
    }

    public enum GridControlLengthUnitType
    {
        Auto,
        Pixel,
        Star
    }

    /// <summary>The width of a grid column: a number of pixels, a share of the rest (Star) or the content's (Auto).</summary>
    public struct GridDataControlLength
    {
        public GridDataControlLength(double value, GridControlLengthUnitType unitType)
            : this()
        {
            Value = value;
            UnitType = unitType;
        }

        public double Value { get; private set; }
        public GridControlLengthUnitType UnitType { get; private set; }

        internal DataGridLength ToDataGridLength()
        {
            switch (UnitType)
            {
                case GridControlLengthUnitType.Pixel:
                    return new DataGridLength(Value, DataGridLengthUnitType.Pixel);
                case GridControlLengthUnitType.Star:
                    return new DataGridLength(Value, DataGridLengthUnitType.Star);
                default:
                    return new DataGridLength(1.0, DataGridLengthUnitType.Auto);
            }
        }
    }

    public class GridDataGroupColumn : DependencyObject
    {
        public string Name { get; set; }
    }

    public class GridDataColumnStyle : DependencyObject
    {
        public string CellType { get; set; }
        public string Description { get; set; }
    }

    public class GridDataStyleInfo : DependencyObject
    {
        public string CellType { get; set; }
    }

    public enum GridDataSummaryType
    {
        DoubleAggregate,
        Int32Aggregate,
        Count
    }

    public class GridDataSummaryRow : DependencyObject
    {
        public GridDataSummaryRow()
        {
            SummaryColumns = new ObservableCollection<Syncfusion.Windows.Data.ISummaryColumn>();
        }

        public bool ShowSummaryInRow { get; set; }
        public ObservableCollection<Syncfusion.Windows.Data.ISummaryColumn> SummaryColumns { get; set; }
    }

    public class GridDataSummaryColumn : DependencyObject, Syncfusion.Windows.Data.ISummaryColumn
    {
        public string Name { get; set; }
        public string MappingName { get; set; }
        public GridDataSummaryType SummaryType { get; set; }
        public string Format { get; set; }
        public GridDataStyleInfo ColumnStyle { get; set; }
    }

    public class GridCellClickEventArgs : RoutedEventArgs
    {
        public GridCellClickEventArgs(int rowIndex, int columnIndex, int clickCount)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
            ClickCount = clickCount;
        }

        public int ClickCount { get; private set; }

        public int RowIndex { get; private set; }
        public int ColumnIndex { get; private set; }
    }

    public delegate void GridCellClickEventHandler(object sender, GridCellClickEventArgs e);

    public class GridCellMouseControllerEventArgs : RoutedEventArgs
    {
        public GridCellMouseControllerEventArgs(int rowIndex, int columnIndex)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
        }

        public int RowIndex { get; private set; }
        public int ColumnIndex { get; private set; }
    }

    public delegate void GridCellMouseControllerEventHandler(object sender, GridCellMouseControllerEventArgs e);

    /// <summary>A panel around one child (the grid's scroll viewer in frmSearchFreeWorkPeriods).</summary>
    public class LayoutControl : ContentControl
    {
    }
}

namespace Syncfusion.Windows.Data
{
    /// <summary>A column of a summary row (the grid's GridDataSummaryColumn is one).</summary>
    public interface ISummaryColumn
    {
        string Name { get; set; }
        string MappingName { get; set; }
    }
}
