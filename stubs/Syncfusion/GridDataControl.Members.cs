// Stand-in for more of Syncfusion.Windows.Controls.Grid.GridDataControl (Syncfusion.Grid.Wpf, not served): what 006's
// frmPediatricsStatistics calls. A column's Allow*/IsReadOnly options and cell template go to its DataGrid column (the
// template binds CellBoundValue, the cell's value); the model counts columns and source rows, reports rows added to and
// removed from the shown list, and its header cells carry the column header and a tooltip; a DataTable set as ItemsSource
// is shown through its list; the grid prints itself through WPF's print dialog.
using System;
using System.Collections;
using System.ComponentModel;
using System.Collections.Specialized;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Data;
using Syncfusion.Windows.ComponentModel;

namespace Syncfusion.Windows.ComponentModel
{
    public class SyncfusionRoutedEventArgs : RoutedEventArgs
    {
        public SyncfusionRoutedEventArgs(object originalSource)
            : base(null, originalSource)
        {
        }
    }

    public delegate void SyncfusionRoutedEventHandler(object sender, SyncfusionRoutedEventArgs args);
}

namespace Syncfusion.Windows.Controls.Grid
{
    public partial class GridDataControl
    {
        protected override void OnInitialized(EventArgs e)
        {
            base.OnInitialized(e);
            ((INotifyCollectionChanged)Items).CollectionChanged += (sender, args) => Model.OnItemsChanged(args);
            Loaded += (sender, args) => { if (ModelLoaded != null) ModelLoaded(this, EventArgs.Empty); };
        }

        /// <summary>When set, the columns are cleared whenever ItemsSource changes (the stand-in keeps them unless asked).</summary>
        public bool ClearAllOnItemSourceChange { get; set; }

        /// <summary>How the columns share the width: Star spreads them over the grid.</summary>
        public GridControlLengthUnitType ColumnSizer
        {
            get { return columnSizer; }
            set
            {
                columnSizer = value;
                ColumnWidth = new GridDataControlLength(1.0, value).ToDataGridLength();
            }
        }
        private GridControlLengthUnitType columnSizer = GridControlLengthUnitType.Auto;

        /// <summary>The text a filter shows for an empty value.</summary>
        public string NullFilterText { get; set; }

        public event SyncfusionRoutedEventHandler ItemsSourceChanged;

        /// <summary>Raised once the grid's model is there: when the grid has loaded.</summary>
        public event EventHandler ModelLoaded;

        /// <summary>The rows to show: a list, or a DataTable/DataSet (IListSource), shown through its list.</summary>
        public new object ItemsSource
        {
            get { return base.ItemsSource; }
            set
            {
                IListSource source = value as IListSource;
                base.ItemsSource = source != null ? source.GetList() : (IEnumerable)value;
            }
        }

        protected override void OnItemsSourceChanged(IEnumerable oldValue, IEnumerable newValue)
        {
            if (ClearAllOnItemSourceChange)
                VisibleColumns.Clear();
            base.OnItemsSourceChanged(oldValue, newValue);
            if (ItemsSourceChanged != null)
                ItemsSourceChanged(this, new SyncfusionRoutedEventArgs(this));
        }

        /// <summary>Prints the grid as it is shown, on the printer the user picks.</summary>
        public void ShowPrintDialog()
        {
            var dialog = new PrintDialog();
            if (dialog.ShowDialog() == true)
                dialog.PrintVisual(this, "Grid");
        }
    }

    public partial class GridDataVisibleColumn
    {
        public bool IsReadOnly { get; set; }
        public bool AllowResize { get; set; } = true;
        public bool AllowGroup { get; set; }
        public bool AllowFilter { get; set; }
        public bool AllowSort { get; set; } = true;
        public bool AllowDrag { get; set; } = true;

        /// <summary>The cell's template; its data is the cell (CellBoundValue: the row's value of MappingName).</summary>
        public DataTemplate CellTemplate { get; set; }

        internal DataGridColumn CreateTemplateColumn()
        {
            var presenter = new FrameworkElementFactory(typeof(ContentPresenter));
            presenter.SetBinding(ContentPresenter.ContentProperty, new Binding(MappingName) { Converter = new CellConverter() });
            presenter.SetValue(ContentPresenter.ContentTemplateProperty, CellTemplate);
            return new DataGridTemplateColumn { Header = HeaderText ?? MappingName, SortMemberPath = MappingName, CellTemplate = new DataTemplate { VisualTree = presenter } };
        }

        private void ApplyAllow()
        {
            GridColumn.IsReadOnly = IsReadOnly;
            GridColumn.CanUserResize = AllowResize;
            GridColumn.CanUserSort = AllowSort;
            GridColumn.CanUserReorder = AllowDrag;
        }

        private class CellConverter : IValueConverter
        {
            public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
            {
                return new GridDataCell { CellBoundValue = value };
            }

            public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
            {
                return ((GridDataCell)value).CellBoundValue;
            }
        }
    }

    /// <summary>A cell as its template sees it.</summary>
    public class GridDataCell
    {
        public object CellBoundValue { get; set; }
    }

    public partial class GridDataStyleInfo
    {
        private object cellValue2;

        /// <summary>The header column of a header cell (row 0), else null.</summary>
        internal DataGridColumn HeaderColumn { get; set; }

        /// <summary>The cell's value: the column header for row 0, the record's value of the column for the rows.</summary>
        public object CellValue { get; set; }

        public bool ShowTooltip { get; set; }

        public string TooltipTemplateKey { get; set; }

        /// <summary>A header cell's tooltip text, shown on the column header when ShowTooltip is set.</summary>
        public object CellValue2
        {
            get { return cellValue2; }
            set
            {
                cellValue2 = value;
                if (HeaderColumn != null && ShowTooltip)
                {
                    var style = new Style(typeof(DataGridColumnHeader));
                    style.Setters.Add(new Setter(FrameworkElement.ToolTipProperty, value));
                    HeaderColumn.HeaderStyle = style;
                }
            }
        }
    }

    public partial class GridDataControlModel
    {
        /// <summary>The grid's columns (header row 0 included in no count).</summary>
        public int ColumnCount
        {
            get { return _grid.Columns.Count; }
        }

        /// <summary>The rows of the bound source.</summary>
        public int SourceListCount
        {
            get
            {
                IEnumerable source = _grid.ItemsSource as IEnumerable;
                int count = 0;
                if (source != null)
                    foreach (object item in source)
                        count++;
                return count;
            }
        }

        internal GridDataControl Grid
        {
            get { return _grid; }
        }

        public event GridRangeInsertedEventHandler RowsInserted;
        public event GridRangeRemovedEventHandler RowsRemoved;

        internal void OnItemsChanged(NotifyCollectionChangedEventArgs e)
        {
            if ((e.Action == NotifyCollectionChangedAction.Add || e.Action == NotifyCollectionChangedAction.Reset) && RowsInserted != null)
                RowsInserted(this, new GridRangeInsertedEventArgs(e.NewStartingIndex + 1, e.NewItems == null ? 0 : e.NewItems.Count));
            if ((e.Action == NotifyCollectionChangedAction.Remove || e.Action == NotifyCollectionChangedAction.Reset) && RowsRemoved != null)
                RowsRemoved(this, new GridRangeRemovedEventArgs(e.OldStartingIndex + 1, e.OldItems == null ? 0 : e.OldItems.Count));
        }

        private void SetCellValue(GridDataStyleInfo style, int rowIndex, int columnIndex, object record)
        {
            if (columnIndex < 0 || columnIndex >= _grid.Columns.Count)
                return;
            DataGridColumn column = _grid.Columns[columnIndex];
            if (rowIndex == 0)
            {
                style.CellValue = column.Header;
                style.HeaderColumn = column;
                return;
            }
            string path = column.SortMemberPath;
            if (record == null || string.IsNullOrEmpty(path))
                return;
            PropertyDescriptor property = TypeDescriptor.GetProperties(record)[path];
            if (property != null)
                style.CellValue = property.GetValue(record);
        }
    }

    /// <summary>Rows added to the shown list: from RowIndex (grid rows, header is 0), Count of them (0 after a reset).</summary>
    public class GridRangeInsertedEventArgs : EventArgs
    {
        public GridRangeInsertedEventArgs(int rowIndex, int count)
        {
            RowIndex = rowIndex;
            Count = count;
        }

        public int RowIndex { get; private set; }
        public int Count { get; private set; }
    }

    public delegate void GridRangeInsertedEventHandler(object sender, GridRangeInsertedEventArgs e);

    /// <summary>Rows removed from the shown list (0 after a reset).</summary>
    public class GridRangeRemovedEventArgs : EventArgs
    {
        public GridRangeRemovedEventArgs(int rowIndex, int count)
        {
            RowIndex = rowIndex;
            Count = count;
        }

        public int RowIndex { get; private set; }
        public int Count { get; private set; }
    }

    public delegate void GridRangeRemovedEventHandler(object sender, GridRangeRemovedEventArgs e);
}

namespace Syncfusion.Windows.Controls.Grid.Converter
{
    public static class GridModelExportExtensions
    {
        /// <summary>Writes the model's grid, as shown, to an Excel file (GridDataControlExtensions.ExportToExcel).</summary>
        public static void ExportToExcel(this GridDataControlModel model, string fileName, Syncfusion.XlsIO.ExcelVersion version)
        {
            model.Grid.ExportToExcel(fileName, version);
        }
    }
}
