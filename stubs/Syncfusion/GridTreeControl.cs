// Stand-in for Syncfusion.Windows.Controls.Grid.GridTreeControl (Syncfusion.Grid.Wpf, not served): a WPF TreeView whose
// nodes are asked for through RequestTreeItems (the roots with no parent item, then each node's children), shown with the
// values of the columns 006's XAML declares. ItemsSource is the data the handler reads, as in the grid; the nodes are the
// shown rows (row index = place among the expanded nodes), their selection, expansion and the model's QueryCellInfo (whose
// Background colours the row) are what frmAddRecievers calls.
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace Syncfusion.Windows.Controls.Grid
{
    public class GridTreeControl : TreeView
    {
        private IEnumerable itemsSource;
        private readonly List<GridTreeNode> nodes = new List<GridTreeNode>();

        public GridTreeControl()
        {
            Columns = new ObservableCollection<GridTreeColumn>();
            Model = new GridTreeModel();
            InternalGrid = new GridTreeInternalGrid(this);
            SelectedItemChanged += (s, e) => QueryRows();
        }

        public ObservableCollection<GridTreeColumn> Columns { get; set; }
        /// <summary>
        /// EnableSelections and the model's selection options are only stored and never read.
        /// Selection stays the TreeView's single selection whatever they are set to.
        /// </summary>
        public bool EnableSelections { get; set; }
        public GridTreeModel Model { get; private set; }
        public GridTreeInternalGrid InternalGrid { get; private set; }

        public event GridTreeRequestTreeItemsEventHandler RequestTreeItems;

        /// <summary>The data behind the tree; setting it asks for the root nodes anew.</summary>
        public new IEnumerable ItemsSource
        {
            get { return itemsSource; }
            set
            {
                itemsSource = value;
                Items.Clear();
                nodes.Clear();
                if (value == null) return;
                foreach (var node in RequestNodes(null))
                    Items.Add(node.Container);
            }
        }

        public List<GridTreeNode> SelectedNodes
        {
            get { return nodes.Where(n => n.IsSelected).ToList(); }
        }

        public void ExpandNode(GridTreeNode node)
        {
            node.Container.IsExpanded = true;
        }

        public void CollapseNode(GridTreeNode node)
        {
            node.Container.IsExpanded = false;
        }

        /// <summary>The shown rows in order: the roots and the children of expanded nodes.</summary>
        internal List<GridTreeNode> ShownNodes()
        {
            var shown = new List<GridTreeNode>();
            foreach (TreeViewItem item in Items) AddShown(item, shown);
            return shown;
        }

        private void AddShown(TreeViewItem item, List<GridTreeNode> shown)
        {
            shown.Add((GridTreeNode)item.Tag);
            if (!item.IsExpanded) return;
            foreach (TreeViewItem child in item.Items) AddShown(child, shown);
        }

        private List<GridTreeNode> RequestNodes(GridTreeNode parent)
        {
            var args = new GridTreeRequestTreeItemsEventArgs(parent == null ? null : parent.Item);
            if (RequestTreeItems != null) RequestTreeItems(this, args);
            var list = new List<GridTreeNode>();
            if (args.ChildList == null) return list;
            foreach (var item in args.ChildList)
            {
                // Each row is shown as one text header: the non-empty values of the declared
                // columns found in a DataRowView's table, joined by two spaces, or else the item's
                // ToString. The Syncfusion control lays the columns out as separate grid cells
                // instead.
                var node = new GridTreeNode(item, new TreeViewItem { Header = RowText(item) });
                node.Container.Tag = node;
                node.Container.Expanded += (s, e) => QueryRows();
                node.Container.Collapsed += (s, e) => QueryRows();
                nodes.Add(node);
                foreach (var child in RequestNodes(node))
                    node.Container.Items.Add(child.Container);
                list.Add(node);
            }
            return list;
        }

        private string RowText(object item)
        {
            var row = item as DataRowView;
            if (row == null) return item == null ? "" : item.ToString();
            return string.Join("  ", Columns.Where(c => row.Row.Table.Columns.Contains(c.MappingName))
                .Select(c => row.Row[c.MappingName].ToString()).Where(t => t.Length > 0));
        }

        /// <summary>Asks the model's QueryCellInfo for each shown row, as the grid does on each repaint.</summary>
        private void QueryRows()
        {
            var shown = ShownNodes();
            for (int i = 0; i < shown.Count; i++)
            {
                // QueryCellInfo is raised only for column 0 of each shown row, with RowIndex
                // counted from 0 among the shown nodes, and only the style's Background is read
                // back. The Syncfusion grid asks for every cell.
                var style = new GridDataStyleInfo { RowIndex = i };
                Model.OnQueryCellInfo(this, new GridQueryCellInfoEventArgs(new GridCellInfo(i, 0), style));
                if (style.Background != null) shown[i].Container.Background = style.Background;
            }
        }
    }

    public class GridTreeNode
    {
        internal GridTreeNode(object item, TreeViewItem container)
        {
            Item = item;
            Container = container;
        }

        internal TreeViewItem Container { get; private set; }
        public object Item { get; private set; }
        public bool IsSelected { get { return Container.IsSelected; } }
        public bool Expanded { get { return Container.IsExpanded; } }
        public bool HasChildNodes { get { return Container.Items.Count > 0; } }
    }

    public class GridTreeInternalGrid
    {
        private readonly GridTreeControl tree;

        internal GridTreeInternalGrid(GridTreeControl tree)
        {
            this.tree = tree;
        }

        public GridTreeNode GetNodeAtRowIndex(int rowIndex)
        {
            var shown = tree.ShownNodes();
            return rowIndex >= 0 && rowIndex < shown.Count ? shown[rowIndex] : null;
        }
    }

    public class GridTreeModel
    {
        public GridTreeModel()
        {
            Options = new GridModelOptions();
        }

        public GridModelOptions Options { get; private set; }

        public event GridQueryCellInfoEventHandler QueryCellInfo;

        internal void OnQueryCellInfo(object sender, GridQueryCellInfoEventArgs e)
        {
            if (QueryCellInfo != null) QueryCellInfo(sender, e);
        }
    }

    public class GridModelOptions
    {
        public GridSelectionFlags AllowSelection { get; set; }
        public GridSelectionMode ListBoxSelectionMode { get; set; }
    }

    public enum GridSelectionFlags
    {
        None,
        Row
    }

    public enum GridSelectionMode
    {
        None,
        One,
        // 006's school picker lets several rows be chosen (ctrl/shift), as a DataGrid's extended selection
        MultiExtended
    }

    public partial class GridDataStyleInfo
    {
        public int RowIndex { get; set; }
        public Brush Background { get; set; }
    }

    public class GridTreeColumn : DependencyObject
    {
        public string MappingName { get; set; }
        public string HeaderText { get; set; }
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
