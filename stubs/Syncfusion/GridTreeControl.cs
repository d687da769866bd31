// Stand-in for Syncfusion.Windows.Controls.Grid.GridTreeControl (Syncfusion.Grid.Wpf, not served): a WPF TreeView whose
// items are asked for through RequestTreeItems, with the columns 006's XAML declares.
using System.Collections;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;

namespace Syncfusion.Windows.Controls.Grid
{
    public class GridTreeControl : TreeView
    {
        public GridTreeControl()
        {
            Columns = new ObservableCollection<GridTreeColumn>();
            Loaded += (s, e) => RequestRootItems();
        }

        public ObservableCollection<GridTreeColumn> Columns { get; set; }

        public event GridTreeRequestTreeItemsEventHandler RequestTreeItems;

        private void RequestRootItems()
        {
            if (RequestTreeItems == null) return;
            var args = new GridTreeRequestTreeItemsEventArgs(null);
            RequestTreeItems(this, args);
            ItemsSource = args.ChildList;
        }
    }

    public class GridTreeColumn : DependencyObject
    {
        public string MappingName { get; set; }
    }

    public class GridTreeRequestTreeItemsEventArgs : System.EventArgs
    {
        public GridTreeRequestTreeItemsEventArgs(object parentItem)
        {
            ParentItem = parentItem;
        }

        public object ParentItem { get; private set; }
        public IEnumerable ChildList { get; set; }
    }

    public delegate void GridTreeRequestTreeItemsEventHandler(object sender, GridTreeRequestTreeItemsEventArgs args);
}
