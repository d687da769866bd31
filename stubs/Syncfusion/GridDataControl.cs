// Stand-in for Syncfusion.Windows.Controls.Grid.GridDataControl and its column/summary elements (Syncfusion.Grid.Wpf,
// not served). Only what 006's XAML sets and its code calls (column IsHidden/Width/HeaderText, VisibleColumns by mapping name,
// Data.ISummaryColumn, the cell mouse-up's mouse event); the grid hands on to WPF's DataGrid: each VisibleColumn becomes a bound
// text column, and each row it loads asks the model's QueryCellInfo for its cells (GridDataControlModel.cs).
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.syncfusion.com/wpf", "Syncfusion.Windows.Controls.Grid")]

namespace Syncfusion.Windows.Controls.Grid
{
    public partial class GridDataControl : DataGrid
    {
        public GridDataControl()
        {
            VisibleColumns = new GridDataVisibleColumns();
            GroupedColumns = new ObservableCollection<GridDataGroupColumn>();
            TableSummaryRows = new ObservableCollection<GridDataSummaryRow>();
            VisibleColumns.CollectionChanged += OnVisibleColumnsChanged;
            AutoGenerateColumns = true;
            IsReadOnly = true;
            LoadingRow += (sender, e) => model.OnLoadingRow(e.Row);
        }

        public GridDataVisibleColumns VisibleColumns { get; set; }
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

        private GridDataControlModel model;

        /// <summary>One model per grid: its QueryCellInfo handlers and row styles stay with the grid.</summary>
        public GridDataControlModel Model
        {
            get { return model ?? (model = new GridDataControlModel(this)); }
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
            if (CellMouseUp != null) CellMouseUp(this, new GridCellMouseControllerEventArgs(Items.IndexOf(SelectedItem), CurrentColumn == null ? -1 : CurrentColumn.DisplayIndex, e));
        }

        protected override void OnMouseRightButtonUp(System.Windows.Input.MouseButtonEventArgs e)
        {
            base.OnMouseRightButtonUp(e);
            if (CellMouseUp != null) CellMouseUp(this, new GridCellMouseControllerEventArgs(Items.IndexOf(SelectedItem), CurrentColumn == null ? -1 : CurrentColumn.DisplayIndex, e));
        }

        private void OnVisibleColumnsChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            Columns.Clear();
            foreach (GridDataVisibleColumn column in VisibleColumns)
            {
                DataGridColumn gridColumn = column.CellTemplate != null ? column.CreateTemplateColumn()
                    : new DataGridTextColumn { Header = column.HeaderText ?? column.MappingName, Binding = new Binding(column.MappingName) };
                column.GridColumn = gridColumn;
                column.Apply();
                Columns.Add(gridColumn);
            }
        }
    }

    /// <summary>The grid's columns; a column is also found by its mapping name (null when none has it).</summary>
    public class GridDataVisibleColumns : ObservableCollection<GridDataVisibleColumn>
    {
        public GridDataVisibleColumn this[string mappingName]
        {
            get
            {
                foreach (GridDataVisibleColumn column in this)
                    if (column.MappingName == mappingName)
                        return column;
                return null;
            }
        }
    }

    public partial class GridDataVisibleColumn : DependencyObject
    {
        private bool isHidden;
        private string headerText;
        private GridDataControlLength width = new GridDataControlLength(1.0, GridControlLengthUnitType.Auto);

        public string MappingName { get; set; }

        public string HeaderText
        {
            get { return headerText; }
            set { headerText = value; Apply(); }
        }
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
            GridColumn.Header = headerText ?? MappingName;
            GridColumn.Visibility = isHidden ? Visibility.Collapsed : Visibility.Visible;
            GridColumn.Width = width.ToDataGridLength();
            ApplyAllow();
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

    public partial class GridDataStyleInfo : DependencyObject
    {
        public string CellType { get; set; }

        /// <summary>The cell's place: its row's record (null for the header row).</summary>
        public GridDataCellIdentity CellIdentity { get; set; }
    }

    public class GridDataCellIdentity
    {
        public object Record { get; set; }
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
        public GridCellMouseControllerEventArgs(int rowIndex, int columnIndex, System.Windows.Input.MouseButtonEventArgs mouseEventArgs)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
            MouseControllerEventArgs = new MouseControllerEventArgs(mouseEventArgs);
        }

        public int RowIndex { get; private set; }
        public int ColumnIndex { get; private set; }

        /// <summary>The mouse event of the cell (its button in SourceEventArgs).</summary>
        public MouseControllerEventArgs MouseControllerEventArgs { get; private set; }
    }

    public class MouseControllerEventArgs
    {
        public MouseControllerEventArgs(System.Windows.Input.MouseEventArgs sourceEventArgs)
        {
            SourceEventArgs = sourceEventArgs;
        }

        public System.Windows.Input.MouseEventArgs SourceEventArgs { get; private set; }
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

    /// <summary>A custom summary: the function that fills the summary's property named by the descriptor from the items (006's CustomAggregate).</summary>
    public interface ISummaryAggregate
    {
        System.Action<System.Collections.IEnumerable, string, System.ComponentModel.PropertyDescriptor> CalculateAggregateFunc();
    }
}
