/*
 * Shows a window for picking categories (ActorGroup rows), filtered by the groups (CategoryGroup
 * rows) they are linked to, and for creating, renaming, deleting and linking groups and categories
 * directly in the database. GetData loads four tables in one batch into the shared DataSet, and
 * FillGroups rebuilds the group list and group submenus from it after every edit. Choosing groups
 * fills the category list, and the add and remove buttons move categories into the Selected list.
 * On OK, the IDs in Selected and the loaded ActorGroup table are written back to the caller's
 * OpenPatientCategoryEventArgs.
 */
using System.Windows;

namespace Rallavik.UI.Wpf.Windows
{
    using OPUS.BusinessLogic.DA;
    using OPUS.BusinessLogic.EventArg.OpenView;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using Rallavik.UI.Wpf.Base;
    using Rallavik.UI.Wpf.Properties;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Text;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for frmPatientCategory.xaml
    /// </summary>
    public partial class frmPatientCategory : Rallavik.UI.Wpf.Base.frmBase
    {
        /// <summary>
        /// Holds the four named tables from GetData; it is replaced on every FillGroups call, so
        /// any edit made in this window is visible after the reload.
        /// </summary>
        private DataSet ds;
        /// <summary>
        /// Working set of connected categories shown in lstConnected; it is seeded by
        /// FillConnectedTo, changed by the add and remove buttons, and turned into
        /// Parameters.ConnectedTo on OK.
        /// </summary>
        private List<CboItemOpus> Selected = new List<CboItemOpus>();

        private PermissionProvider _permissionProvider = new PermissionProvider();

        /// <summary>
        /// Carries the caller's input (ShowConnectedTo, ActorID, ConnectedTo) in and the Result,
        /// ConnectedTo and ActorGroupTable values back out.
        /// </summary>
        private OpenPatientCategoryEventArgs Parameters { get; set; }

        public frmPatientCategory(OpenPatientCategoryEventArgs e)
            : base()
        {
            this.InitializeComponent();

            this.Parameters = e;

            // SetVisible must follow the Parameters assignment because it reads ShowConnectedTo.
            this.SetVisible();

            // FillGroups loads the DataSet, which the selection below and FillConnectedTo depend
            // on, so it must run before them.
            this.FillGroups();

            // Index 0 is the "all groups" entry (ID -1), so selecting it fires
            // lstGroups_SelectionChanged and lists every category at start.
            this.lstGroups.SelectedIndex = 0;

            this.SetPermissions();

            if (this.Parameters.ShowConnectedTo)
            {
                this.FillConnectedTo();
            }
        }

        private void FillConnectedTo()
        {
            // A positive ActorID takes precedence: the connected set then comes from the actor's
            // lnkActorGroup rows and Parameters.ConnectedTo is ignored.
            if (this.Parameters.ActorID > 0)
            {
                List<int> connected = new List<int>();
                // The lnkActorGroup table already holds only rows for this actor, because GetData
                // filters it by @ActorID.
                foreach (DataRow r in this.ds.Tables["lnkActorGroup"].Rows)
                {
                    connected.Add((int)r["ActorGroup_ID"]);
                }

                // Walking the ActorGroup rows rather than the link rows keeps the result in
                // GroupName order and adds each category once, even if it appears in several link
                // rows.
                foreach (DataRow r in this.ds.Tables["ActorGroup"].Rows)
                {
                    if (connected.Contains((int)r["ActorGroupID"]))
                    {
                        this.Selected.Add(new CboItemOpus((int)r["ActorGroupID"], r["GroupName"].ToString()));
                    }
                }
            }
            else if (this.Parameters.ConnectedTo != null)
            {
                foreach (DataRow r in this.ds.Tables["ActorGroup"].Rows)
                {
                    if (this.Parameters.ConnectedTo.Contains((int)r["ActorGroupID"]))
                    {
                        this.Selected.Add(new CboItemOpus((int)r["ActorGroupID"], r["GroupName"].ToString()));

                    }
                }
            }

            this.lstConnected.ItemsSource = this.Selected;
            this.lstConnected.DisplayMemberPath = "DisplayedName";
        }

        private void SetPermissions()
        {
            // Write access on patients gates the buttons that change the connected list, while
            // delete access on Lnkactorgroup gates every create, delete, rename, connect and
            // disconnect menu.
            bool patientPermission = OpusGlobal.Instance().Permission.HasAccess(Entity.Patient, OPUS.Main.Permission.Write);
            bool delete            = OpusGlobal.Instance().Permission.HasAccess(Entity.Lnkactorgroup, OPUS.Main.Permission.Delete);

            if (!patientPermission)
            {
                this.cmdAdd.IsEnabled = false;
                this.cmdRemove.IsEnabled = false;
            }

            if (!delete)
            {
                this.mnuCreateGroup.IsEnabled = false;
                this.mnuDeleteGroup.IsEnabled = false;
                this.mnuRenameGroup.IsEnabled = false;

                this.mnuCreateCategory.IsEnabled = false;
                this.mnuDeleteCategory.IsEnabled = false;
                this.mnuRenameCategory.IsEnabled = false;

                this.mnuConnectToGroup.IsEnabled = false;
                this.mnuDisconnectToGroup.IsEnabled = false;
                
            }
        
        }

        private void FillGroups()
        {
            // Selection is captured before the reload because assigning a new ItemsSource below
            // drops the current selection.
            List<int> selectedGroupIDs = new List<int>();
            List<CboItemOpus> itemList;

            if (this.lstGroups.SelectedItems.Count > 0)
            {
                foreach (object obj in this.lstGroups.SelectedItems)
                {
                    CboItemOpus item = obj as CboItemOpus;
                    if (item != null)
                    {
                        selectedGroupIDs.Add(item.ID);
                    }
                }
            }

            GetData();

            itemList = new List<CboItemOpus>();
            // Two pseudo entries precede the real groups: -1 stands for all categories and -2 for
            // categories linked to no group; the delete and rename handlers skip these IDs.
            itemList.Add(new CboItemOpus(-1, Properties.Resources.frmPatientCategory_GroupAll));
            itemList.Add(new CboItemOpus(-2, Properties.Resources.frmPatientCategory_NoGroup));
            foreach (DataRow r in this.ds.Tables["CategoryGroup"].Rows)
            {   
                itemList.Add(new CboItemOpus((int)r["CategoryGroupID"], r["Name"].ToString()));
            }

            this.lstGroups.ItemsSource = itemList;
            this.lstGroups.DisplayMemberPath = "DisplayedName";

            // The same permission check as in SetPermissions; without delete access the connect
            // and disconnect submenus are left unbuilt.
            if (OpusGlobal.Instance().Permission.HasAccess(Entity.Lnkactorgroup, OPUS.Main.Permission.Delete))
            {
                this.CreateCategoryContextMenu();
            }

            if (selectedGroupIDs.Count > 0)
            {
                // The reloaded entries are new objects, so the earlier selection is restored by
                // matching IDs rather than by reference.
                foreach (object obj in this.lstGroups.Items)
                {
                    CboItemOpus opusItem = obj as CboItemOpus;
                    if (opusItem != null && selectedGroupIDs.Contains(opusItem.ID))
                    {
                        this.lstGroups.SelectedItems.Add(opusItem);
                    }
                }
            }
        }

        private void CreateCategoryContextMenu()
        {
            // Clearing first keeps the submenus from growing by one entry per group on every
            // FillGroups call.
            this.mnuConnectToGroup.Items.Clear();
            this.mnuDisconnectToGroup.Items.Clear();

            foreach (DataRow r in this.ds.Tables["CategoryGroup"].Rows)
            {
                System.Windows.Controls.MenuItem menuItem = new System.Windows.Controls.MenuItem();
                menuItem.Header = r["Name"].ToString();
                // The Tag carries the group ID that the connect and disconnect handlers read back
                // from the clicked item.
                menuItem.Tag = (int)r["CategoryGroupID"];
                menuItem.Click += this.mnuConnectToGroup_Click;

                this.mnuConnectToGroup.Items.Add(menuItem);

                System.Windows.Controls.MenuItem menuItem2 = new System.Windows.Controls.MenuItem();
                menuItem2.Header = r["Name"].ToString();
                menuItem2.Tag = (int)r["CategoryGroupID"];
                menuItem2.Click += this.mnuDisconnectToGroup_Click;

                this.mnuDisconnectToGroup.Items.Add(menuItem2);
            }
        }

        private void SetVisible()
        {
            if (!this.Parameters.ShowConnectedTo) 
            {
                // The width is a double, so this is an exact scaling; for example, a width of 640
                // becomes (640 - 40) * 2 / 3 = 400.
                this.Width = (this.Width-40) * 2 / 3; // Format to 2:3
                // A MaxWidth of 0 collapses the second and third columns when no connected list is
                // wanted.
                this.Col2.MaxWidth = 0;
                this.Col3.MaxWidth = 0;
            }
        }

        private void GetData()
        {
            List<SqlParameter> paramList = new List<SqlParameter>();
            // Only the fourth query uses @ActorID; the other three read their whole tables.
            paramList.Add(new SqlParameter("@ActorID", Parameters.ActorID));

            StringBuilder sql = new StringBuilder();
            // The four SELECT statements run as one batch and return four result sets, so their
            // order here must match the table renames below.
            sql.Append("SELECT * \n");
            sql.Append("FROM   CategoryGroup ");
            sql.Append("ORDER BY Name ");
            sql.Append(" \n");

            sql.Append("SELECT * \n");
            sql.Append("FROM   ActorGroup ");
            sql.Append("ORDER BY GroupName ");
            sql.Append(" \n");

            sql.Append("SELECT * \n");
            sql.Append("FROM   lnkActorCategoryGroup");
            sql.Append(" \n");

            sql.Append("SELECT * \n");
            sql.Append("FROM   lnkActorGroup \n");
            sql.Append("WHERE  Actor_ID = @ActorID ");

            this.ds = DatabaseFactory.ExecuteDataSet(sql.ToString(), null, paramList);

            // The returned tables are unnamed, so they are named by position; every other method
            // looks them up by these names.
            this.ds.Tables[0].TableName = "CategoryGroup";
            this.ds.Tables[1].TableName = "ActorGroup";
            this.ds.Tables[2].TableName = "lnkActorCategoryGroup";
            this.ds.Tables[3].TableName = "lnkActorGroup";
        }

        private void cmdAdd_Click(object sender, RoutedEventArgs e)
        {
            if (this.lstCategories.SelectedItems.Count > 0)
            {
                foreach (object obj in this.lstCategories.SelectedItems)
                {
                    CboItemOpus item = obj as CboItemOpus;
                    if (item != null)
                    {
                        this.Selected.Add(item);
                    }
                }

                // Selected is a plain List that raises no change notifications, so ItemsSource is
                // cleared and reassigned to make the list box show the new contents.
                this.lstConnected.ItemsSource = null;
                this.lstConnected.ItemsSource = this.Selected;
                this.lstConnected.DisplayMemberPath = "DisplayedName";
            }
        }

        private void cmdRemove_Click(object sender, RoutedEventArgs e)
        {
            if (this.lstConnected.SelectedItems.Count > 0)
            {
                foreach (object obj in this.lstConnected.SelectedItems)
                {
                    CboItemOpus item = obj as CboItemOpus;
                    if (item != null)
                    {
                        // Matching is by ID, not by reference, because entries added by
                        // FillConnectedTo and by cmdAdd_Click are separate objects for the same
                        // category.
                        foreach (CboItemOpus i in this.Selected)
                        {
                            if (item.ID == i.ID)
                            {
                                this.Selected.Remove(i);
                                // Leaving the inner loop right after Remove is required, because
                                // continuing to enumerate a List after changing it throws; it also
                                // means only one matching entry is removed for each selected item.
                                break;
                            }
                        }

                    }
                }

                // Rebinding happens only after the loop, so the SelectedItems being enumerated is
                // not reset while entries are being removed.
                this.lstConnected.ItemsSource = null;
                this.lstConnected.ItemsSource = this.Selected;
                this.lstConnected.DisplayMemberPath = "DisplayedName";
            }
        }

        private void lstGroups_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            List<CboItemOpus> lstActor = new List<CboItemOpus>();
            List<int> selectedGroupIDs = new List<int>();
            foreach (object obj in this.lstGroups.SelectedItems)
            {
                CboItemOpus item = obj as CboItemOpus;
                if (item != null)
                {
                    selectedGroupIDs.Add(item.ID);
                }
            }

            // If "all" (-1) is among the selected entries, every category is listed and any other
            // selected groups add nothing.
            if (selectedGroupIDs.Contains(-1))
            {
                foreach (DataRow r in this.ds.Tables["ActorGroup"].Rows)
                {
                    lstActor.Add(new CboItemOpus((int)r["ActorGroupID"], r["GroupName"].ToString()));
                }
            }
            else
            {
                // linked gathers the categories tied to any selected group, and linkedAll gathers
                // the categories tied to any group at all, which the "no group" (-2) test needs.
                List<int> linked = new List<int>();
                List<int> linkedAll = new List<int>();

                foreach (DataRow r in this.ds.Tables["lnkActorCategoryGroup"].Rows)
                {
                    if (selectedGroupIDs.Contains((int)r["CategoryGroup_ID"]))
                    {
                        linked.Add((int)r["ActorGroup_ID"]);
                    }

                    linkedAll.Add((int)r["ActorGroup_ID"]);
                }

                foreach (DataRow r in this.ds.Tables["ActorGroup"].Rows)
                {

                    // For example, with link rows (G1, A) and (G2, B) and categories A, B and C,
                    // selecting G1 and "no group" lists A, because it is linked to G1, and C,
                    // because it has no link; B is not listed. An empty selection lists nothing.
                    if (linked.Contains((int)r["ActorGroupID"]) || (selectedGroupIDs.Contains(-2) && !linkedAll.Contains((int)r["ActorGroupID"])))
                    {
                        lstActor.Add(new CboItemOpus((int)r["ActorGroupID"], r["GroupName"].ToString()));
                    }

                }
            }

            this.lstCategories.ItemsSource = lstActor;
            this.lstCategories.DisplayMemberPath = "DisplayedName";
        }

        private string GetNewName(string oldName)
        {
            // The mouse position is converted to screen coordinates so the dialog opens where the
            // user clicked.
            System.Windows.Point p = this.PointToScreen(System.Windows.Input.Mouse.GetPosition(this));

            TextDialog d = new TextDialog();
            d.Left = p.X;
            d.Top = p.Y;
            d.ResponseText = oldName;
            d.MaxLength = 30;
            d.DialogText.AcceptsReturn = false;
            d.DialogText.Height = 25;
            d.Height = 70;
            d.DialogText.Focus();
            d.ShowDialog();

            if (d.DialogResult == true)
            {
                return d.ResponseText;
            }

            // An empty string means cancel; callers test for "", so confirming an empty name also
            // does nothing.
            return "";
        }

        private void mnuCreateGroup_Click(object sender, RoutedEventArgs e)
        {
            string test = GetNewName("");

            if (test != "")
            {
                List<SqlParameter> paramList = new List<SqlParameter>();
                paramList.Add(new SqlParameter("@Name", test));

                DatabaseFactory.ExecuteNonQuery("INSERT INTO CategoryGroup (Name) VALUES (@Name)", null, paramList);

                // The reload picks up the new row and rebuilds the group list and submenus.
                this.FillGroups();
            }
        }

        private void mnuDeleteGroup_Click(object sender, RoutedEventArgs e)
        {
            if (UserMessage.ShowQuestion(Properties.Resources.frmPatientCategory_DeleteGroup) == System.Windows.Forms.DialogResult.Yes)
            {

                foreach (object r in this.lstGroups.SelectedItems)
                {
                    CboItemOpus item = r as CboItemOpus;
                    if (item != null)
                    {
                        // The pseudo entries -1 and -2 have no database row and are skipped.
                        if (item.ID != -1 && item.ID != -2)
                        {
                            List<SqlParameter> paramList = new List<SqlParameter>();
                            paramList.Add(new SqlParameter("@ID", item.ID));

                            // Link rows for the group are deleted before the group itself, so no
                            // lnkActorCategoryGroup row is left pointing at a removed
                            // CategoryGroupID.
                            DatabaseFactory.ExecuteNonQuery("DELETE lnkActorCategoryGroup WHERE CategoryGroup_ID = @ID ", null, paramList);

                            paramList = new List<SqlParameter>();
                            paramList.Add(new SqlParameter("@ID", item.ID));

                            DatabaseFactory.ExecuteNonQuery("DELETE CategoryGroup WHERE CategoryGroupID = @ID ", null, paramList);
                        }
                    }
                }

                FillGroups();
            }
        }

        private void mnuRenameGroup_Click(object sender, RoutedEventArgs e)
        {
            foreach (object r in this.lstGroups.SelectedItems)
            {
                CboItemOpus item = r as CboItemOpus;
                if (item != null)
                {
                    if (item.ID != -1 && item.ID != -2)
                    {
                        // The rename dialog opens once for each selected real group, prefilled
                        // with its current name.
                        string test = GetNewName(item.DisplayedName);

                        if (test != "")
                        {
                            List<SqlParameter> paramList = new List<SqlParameter>();
                            paramList.Add(new SqlParameter("@ID", item.ID));
                            paramList.Add(new SqlParameter("@Name", test));

                            DatabaseFactory.ExecuteNonQuery("UPDATE CategoryGroup SET Name = @Name WHERE CategoryGroupID = @ID ", null, paramList);
                        }
                    }
                }
            }

            FillGroups();
        }

        private void mnuCreateCategory_Click(object sender, RoutedEventArgs e)
        {
            string test = GetNewName("");

            if (test != "")
            {
                List<SqlParameter> paramList = new List<SqlParameter>();
                paramList.Add(new SqlParameter("@Name", test));

                DatabaseFactory.ExecuteNonQuery("INSERT INTO ActorGroup (GroupName) VALUES (@Name)", null, paramList);

                this.FillGroups();
            }
        }

        private void mnuDeleteCategory_Click(object sender, RoutedEventArgs e)
        {
            if (UserMessage.ShowQuestion(Properties.Resources.frmPatientCategory_DeleteCategory) == System.Windows.Forms.DialogResult.Yes)
            {
                foreach (object r in this.lstCategories.SelectedItems)
                {
                    CboItemOpus item = r as CboItemOpus;
                    if (item != null)
                    {
                        List<SqlParameter> paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@ID", item.ID));

                        // A category is referenced by actor links and group links, so both link
                        // tables are cleared before its ActorGroup row is deleted.
                        DatabaseFactory.ExecuteNonQuery("DELETE lnkActorGroup WHERE ActorGroup_ID = @ID ", null, paramList);

                        paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@ID", item.ID));

                        DatabaseFactory.ExecuteNonQuery("DELETE lnkActorCategoryGroup WHERE ActorGroup_ID = @ID ", null, paramList);

                        paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@ID", item.ID));


                        DatabaseFactory.ExecuteNonQuery("DELETE ActorGroup WHERE ActorGroupID = @ID ", null, paramList);
                    }
                }

                FillGroups();
            }
        }

        private void mnuRenameCategory_Click(object sender, RoutedEventArgs e)
        {
            foreach (object r in this.lstCategories.SelectedItems)
            {
                CboItemOpus item = r as CboItemOpus;
                if (item != null)
                {
                    string test = GetNewName(item.DisplayedName);

                    if (test != "")
                    {
                        List<SqlParameter> paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@ID", item.ID));
                        paramList.Add(new SqlParameter("@Name", test));

                        DatabaseFactory.ExecuteNonQuery("UPDATE ActorGroup SET GroupName = @Name WHERE ActorGroupID = @ID ", null, paramList);
                    }
                }
            }

            FillGroups();
        }

        private void mnuConnectToGroup_Click(object sender, RoutedEventArgs e)
        {
            // The group ID comes from the Tag set in CreateCategoryContextMenu, and the
            // confirmation text appends the group name taken from the Header.
            int counptGroupID = (int)((System.Windows.Controls.MenuItem)sender).Tag;

            if (UserMessage.ShowQuestion(Properties.Resources.frmPatientCategory_Connect + ((System.Windows.Controls.MenuItem)sender).Header) == System.Windows.Forms.DialogResult.Yes)
            {
                StringBuilder sql = new StringBuilder();
                // The IF NOT EXISTS guard makes connecting repeatable: a pair that is already
                // linked gets no second row.
                sql.Append("IF NOT EXISTS (SELECT * \n");
                sql.Append("               FROM   lnkActorCategoryGroup \n");
                sql.Append("               WHERE  CategoryGroup_ID = @CategoryGroup_ID \n");
                sql.Append("                      AND ActorGroup_ID = @ActorGroup_ID) \n");
                sql.Append("  INSERT lnkActorCategoryGroup \n");
                sql.Append("         (CategoryGroup_ID, \n");
                sql.Append("          ActorGroup_ID) \n");
                sql.Append("  VALUES(@CategoryGroup_ID, \n");
                sql.Append("         @ActorGroup_ID ) ");

                foreach (object r in this.lstCategories.SelectedItems)
                {
                    CboItemOpus item = r as CboItemOpus;
                    if (item != null)
                    {
                        List<SqlParameter> paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@CategoryGroup_ID", counptGroupID));
                        paramList.Add(new SqlParameter("@ActorGroup_ID", item.ID));
                        // One statement runs for each selected category, each with its own
                        // parameter list, all against the same group ID.
                        DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, paramList);
                    }
                }

                this.FillGroups();
            }

        }

        private void mnuDisconnectToGroup_Click(object sender, RoutedEventArgs e)
        {
            int counptGroupID = (int)((System.Windows.Controls.MenuItem)sender).Tag;

            if (UserMessage.ShowQuestion(Properties.Resources.frmPatientCategory_Disconnect + ((System.Windows.Controls.MenuItem)sender).Header) == System.Windows.Forms.DialogResult.Yes)
            {

                StringBuilder sql = new StringBuilder();
                // Deleting a pair that is not linked removes nothing and raises no error.
                sql.Append("DELETE lnkActorCategoryGroup \n");
                sql.Append("WHERE  CategoryGroup_ID = @CategoryGroup_ID \n");
                sql.Append("       AND ActorGroup_ID = @ActorGroup_ID ");


                foreach (object r in this.lstCategories.SelectedItems)
                {
                    CboItemOpus item = r as CboItemOpus;
                    if (item != null)
                    {

                        List<SqlParameter> paramList = new List<SqlParameter>();
                        paramList.Add(new SqlParameter("@CategoryGroup_ID", counptGroupID));
                        paramList.Add(new SqlParameter("@ActorGroup_ID", item.ID));
                        DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, paramList);

                    }
                }

                this.FillGroups();
            }
        }

        private void cmdOK_Click(object sender, RoutedEventArgs e)
        {
            this.Parameters.Result = System.Windows.Forms.DialogResult.OK;

            if (this.Parameters.ShowConnectedTo)
            {
                // ConnectedTo is replaced rather than appended to, and it follows the order of
                // Selected; the ActorGroup table handed back is the one from the last reload, so
                // it includes categories created or renamed here.
                this.Parameters.ConnectedTo = (new List<int>());
                foreach (CboItemOpus i in this.Selected)
                {
                    this.Parameters.ConnectedTo.Add(i.ID);
                }

                this.Parameters.ActorGroupTable = ds.Tables["ActorGroup"];
            }

            this.Close();
        }

        private void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            // Cancel sets only the result and leaves ConnectedTo and ActorGroupTable as the caller
            // passed them.
            this.Parameters.Result = System.Windows.Forms.DialogResult.Cancel;

            this.Close();
        }

    }
}
