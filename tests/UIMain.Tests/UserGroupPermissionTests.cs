using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DataDynamics.ActiveReports.Document;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.UI.Main.Reports;
using Xunit;

namespace UIMain.Tests
{
    public class UserGroupPermissionTests
    {
        // Saving a user group's rights (frmUserGroupPermission.Save over its rows): an entity the group holds no right for
        // gets a new row of the group alone with the entity's default; ticking Full control writes it with Read, Create,
        // Modify and Delete into the row that goes to the service. The history write then stops at the missing database.
        [Fact]
        public void FullControlIsSavedIntoANewRowOfTheGroup()
        {
            PermissionDS ds = new PermissionDS();
            ds.PermissionEntityGroup.Rows.Add(1, "Patient", 1, 1);
            ds.PermissionType.Rows.Add(3, (int)(Permission.Read | Permission.FullControl | Permission.View), 0);
            ds.PermissionEntity.Rows.Add(7, 3, 1, "Journal", "", (int)Permission.Read, 1);
            ds.Permission.Rows.Add(1, 7, (short)Permission.View, DBNull.Value, DBNull.Value, DBNull.Value, Guid.NewGuid());
            Guid group = Guid.NewGuid();

            using (Form form = new Form())
            {
                ctrlPermissionRow row = new ctrlPermissionRow { GroupGUID = group, OwnerType = PermissionOwnerType.UserGroup, EntityRow = ((PermissionDS.PermissionEntityRow)ds.PermissionEntity.Rows[0]) };
                form.Controls.Add(row);
                form.Show();
                row.LoadData();
                Assert.True(row.IsModified());
                PermissionDS.PermissionRow saved = ((PermissionDS.PermissionEntityRow)ds.PermissionEntity.Rows[0]).GetPermissionRows()[1];
                Assert.Equal(group, saved.UserGroup_GUID);
                Assert.True(saved.IsEmployee_IDNull() && saved.IsBusiness_IDNull() && saved.IsApplication_IDNull());

                ((CheckBox)typeof(ctrlPermissionRow).GetField("chkFullControl", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(row)).Checked = true;
                Assert.ThrowsAny<Exception>(() => row.SaveData());
                Assert.Equal((short)(Permission.Read | Permission.FullControl | Permission.Create | Permission.Modify | Permission.Delete), saved.Permission);
                Assert.Equal((short)Permission.View, ds.Permission[0].Permission);
            }
        }

        // Printing a user group's rights (rptGroupPermissions): an entity with read, create, modify and delete boxes that
        // the group may read, create and modify prints those three boxes ticked and Delete unticked.
        [Fact]
        public void ThePrintedRightsTickEachGrantedBox()
        {
            PermissionDS ds = new PermissionDS();
            ds.PermissionEntityGroup.Rows.Add(1, "Patient", 1, 1);
            ds.PermissionType.Rows.Add(6, (int)(Permission.Read | Permission.Create | Permission.Modify | Permission.Delete), 0);
            ds.PermissionEntity.Rows.Add(7, 6, 1, "Journal", "", (int)Permission.Read, 1);
            ds.Permission.Rows.Add(1, 7, (short)(Permission.Read | Permission.Create | Permission.Modify), DBNull.Value, DBNull.Value, DBNull.Value, Guid.NewGuid());

            rptGroupPermissions report = new rptGroupPermissions(ds, "Staff");
            report.Run();

            string[] texts = report.Document.Pages.Cast<Page>().SelectMany(p => p.Texts).Select(t => t.Text).ToArray();
            Assert.Contains("[X] " + OPUS.UI.Main.Properties.Resources.ResText_checkRead, texts);
            Assert.Contains("[X] " + OPUS.UI.Main.Properties.Resources.ResText_checkCreate, texts);
            Assert.Contains("[X] " + OPUS.UI.Main.Properties.Resources.ResText_checkModify, texts);
            Assert.Contains("[ ] " + OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", ""), texts);
        }
    }
}
