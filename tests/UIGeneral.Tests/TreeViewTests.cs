/*
 * Checks that OPUSTreeView can add a node for the current binding row after deleting its only node
 * has left nothing selected. One table, wrapped in a TreeTable, supplies the nodes under a single
 * root. The host form supplies the BindingContext whose position the test moves before
 * UpdateCurrentNode.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class TreeViewTests
    {
        // 055's office tree: after the last office was deleted nothing is selected; saving a new office
        // (UpdateCurrentNode) adds its node under the root.
        [Fact]
        public void UpdateCurrentNode_NothingSelected_AddsTheCurrentRowAsNode()
        {
            var table = new DataTable("Office");
            table.Columns.Add("ID", typeof(int));
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Parent_ID", typeof(int));
            table.Rows.Add(1, "North", DBNull.Value);
            var ds = new DataSet();
            ds.Tables.Add(table);

            using (var form = new Form())
            {
                var tree = new OPUSTreeView();
                tree.TreeTables = new[] { new TreeTable(table, "ID", "Name", "Parent_ID", TreeImage.Office) };
                form.Controls.Add(tree);
                tree.InitializeTree();
                tree.SelectedNode = tree.Nodes[0].Nodes[0];
                tree.RemoveCurrentRow();
                Assert.Null(tree.SelectedNode);

                table.Rows.Add(2, "South", DBNull.Value);
                // Position 1 points the Office currency manager at the newly added South row,
                // which the test expects UpdateCurrentNode to turn into the root's only child.
                form.BindingContext[ds, "Office"].Position = 1;
                tree.UpdateCurrentNode();

                Assert.Equal(new[] { "South" }, tree.Nodes[0].Nodes.Cast<TreeNode>().Select(n => n.Text).ToArray());
            }
        }
    }
}
