// The view of PermissionGrid (the table PermissionGridDS, its hidden ID, tooltip and right columns, and PermissionChange),
// titled from its resource: the user groups' rights side by side, a check box a group; OK saves the changed check boxes.
using System.Collections.Generic;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf.ViewModel;

namespace Rallavik.UI.Wpf.View
{
    public partial class PermissionGridView : Base.frmBase
    {
        private DataTable _table;

        public PermissionGridView()
        {
            InitializeComponent();
            Title = Properties.Resources.PermissionGridView_TitleWindow;
            gridPermission.AutoGeneratingColumn += (sender, e) =>
            {
                string name = e.PropertyName;
                if (name == "PermissionID" || name == "PermissionToolTip" || name == "PermissionInt")
                    e.Cancel = true;
                else
                    e.Column.IsReadOnly = _table.Columns[name].DataType != typeof(bool);
            };
            DataContextChanged += (sender, e) =>
            {
                PermissionGrid grid = DataContext as PermissionGrid;
                _table = grid == null ? null : grid.PermissionGridDS;
                // The rows come in as added; accepted, an edited check box keeps the value it had.
                if (_table != null)
                    _table.AcceptChanges();
                gridPermission.ItemsSource = _table == null ? null : _table.DefaultView;
            };
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            gridPermission.CommitEdit(DataGridEditingUnit.Row, true);
            var changes = new List<PermissionChange>();
            foreach (DataRow row in _table.Rows)
            {
                if (row.RowState != DataRowState.Modified)
                    continue;
                foreach (DataColumn column in _table.Columns)
                {
                    if (column.DataType != typeof(bool) || Equals(row[column, DataRowVersion.Original], row[column]))
                        continue;
                    DataRow group = ((PermissionGrid)DataContext).UserGroup(column.ColumnName);
                    changes.Add(new PermissionChange((System.Guid)group["UserGroupGUID"], (bool)row[column], (int)row["PermissionID"],
                        (OPUS.Main.Permission)(short)row["PermissionInt"]));
                }
            }
            ((PermissionGrid)DataContext).Save(changes);
            Close();
        }
    }
}
