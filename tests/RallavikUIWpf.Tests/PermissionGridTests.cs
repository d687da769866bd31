using System;
using System.Data;
using System.Linq;
using OPUS.Data.Main;
using OPUS.Main;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;
using Res = Rallavik.UI.Wpf.Properties.Resources;

namespace Rallavik.UI.Wpf.Tests
{
    public class PermissionGridTests
    {
        // The user groups' permission grid (032 frmUserGroup > Permissions): a row for each right an entity's type offers,
        // the category and entity named once, a check box a group set where that group holds the right.
        [Fact]
        public void The_grid_shows_each_offered_right_with_each_groups_check_box()
        {
            var ds = new PermissionDS();
            ds.PermissionEntityGroup.Rows.Add(5, "Journal", 0, 1);
            ds.PermissionType.Rows.Add(3, (int)(Permission.Read | Permission.Modify), 1);
            ds.PermissionEntity.Rows.Add(40, 3, 5, "Records", "The patient's records", 0, 1);
            var groups = new UserGroupDS();
            Guid nurses = groups.UserGroup.AddUserGroupRow("Nurses").UserGroupGUID;
            Guid dentists = groups.UserGroup.AddUserGroupRow("Dentists").UserGroupGUID;
            ds.Tables.Add(groups.UserGroup.Copy());
            DataRow right = ds.Permission.NewRow();
            right["PermissionEntity_ID"] = 40;
            right["UserGroup_GUID"] = dentists;
            right["Permission"] = (short)(Permission.Read | Permission.Modify);
            ds.Permission.Rows.Add(right);
            right = ds.Permission.NewRow();
            right["PermissionEntity_ID"] = 40;
            right["UserGroup_GUID"] = nurses;
            right["Permission"] = (short)Permission.Read;
            ds.Permission.Rows.Add(right);

            DataTable table = new PermissionGrid(ds).PermissionGridDS;
            Assert.Equal(2, table.Rows.Count);
            Assert.Equal(new object[] { "Journal", "Records", (short)Permission.Read, true, true },
                new[] { table.Rows[0][Res.PermissionGrid_CategoryName], table.Rows[0][Res.PermissionGrid_PermissionName], table.Rows[0]["PermissionInt"], table.Rows[0]["Nurses"], table.Rows[0]["Dentists"] });
            Assert.Equal(new object[] { "", "", (short)Permission.Modify, false, true },
                new[] { table.Rows[1][Res.PermissionGrid_CategoryName], table.Rows[1][Res.PermissionGrid_PermissionName], table.Rows[1]["PermissionInt"], table.Rows[1]["Nurses"], table.Rows[1]["Dentists"] });
        }

        // Ticking a right a group holds no row for adds the group's row (saved through MainWebService.UpdatePermission, here
        // at the missing server): it belongs to the group alone, with no business, employee or application, else the
        // application's and an employee's permission lists would read it as theirs.
        [Fact]
        public void A_new_right_of_a_group_is_saved_in_a_row_of_the_group_alone()
        {
            var ds = new PermissionDS();
            ds.PermissionEntityGroup.Rows.Add(5, "Journal", 0, 1);
            ds.PermissionType.Rows.Add(3, (int)(Permission.Read | Permission.Modify), 1);
            ds.PermissionEntity.Rows.Add(40, 3, 5, "Records", "The patient's records", 0, 1);
            var groups = new UserGroupDS();
            Guid nurses = groups.UserGroup.AddUserGroupRow("Nurses").UserGroupGUID;
            var list = (PermissionDS)ds.Copy();
            ds.Tables.Add(groups.UserGroup.Copy());
            var grid = new PermissionGrid(ds);
            var lists = (System.Collections.Generic.Dictionary<Guid, PermissionDS>)typeof(PermissionGrid)
                .GetField("_groupLists", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(grid);
            lists.Add(nurses, list);

            Assert.ThrowsAny<Exception>(() => grid.Save(new[] { new PermissionChange(nurses, true, 40, Permission.Read) }));
            PermissionDS.PermissionRow row = Assert.Single(list.Permission.Rows.Cast<PermissionDS.PermissionRow>());
            Assert.Equal(nurses, row.UserGroup_GUID);
            Assert.Equal((short)Permission.Read, row.Permission);
            Assert.True(row.IsBusiness_IDNull() && row.IsEmployee_IDNull() && row.IsApplication_IDNull());
        }

        // A group with no row of an entity holds the entity's default right (the program's permission check and 032's
        // ctrlPermissionRow read it so): the grid ticks it, and ticking another right keeps it in the row saved.
        [Fact]
        public void A_group_without_a_row_holds_the_entitys_default_right()
        {
            var ds = new PermissionDS();
            ds.PermissionEntityGroup.Rows.Add(5, "Journal", 0, 1);
            ds.PermissionType.Rows.Add(3, (int)(Permission.Read | Permission.Modify), 1);
            ds.PermissionEntity.Rows.Add(40, 3, 5, "Records", "The patient's records", (int)Permission.Read, 1);
            var groups = new UserGroupDS();
            Guid nurses = groups.UserGroup.AddUserGroupRow("Nurses").UserGroupGUID;
            var list = (PermissionDS)ds.Copy();
            ds.Tables.Add(groups.UserGroup.Copy());
            var grid = new PermissionGrid(ds);
            Assert.Equal(new object[] { true, false }, new[] { grid.PermissionGridDS.Rows[0]["Nurses"], grid.PermissionGridDS.Rows[1]["Nurses"] });

            ((System.Collections.Generic.Dictionary<Guid, PermissionDS>)typeof(PermissionGrid)
                .GetField("_groupLists", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(grid)).Add(nurses, list);
            Assert.ThrowsAny<Exception>(() => grid.Save(new[] { new PermissionChange(nurses, true, 40, Permission.Modify) }));
            Assert.Equal((short)(Permission.Read | Permission.Modify), Assert.Single(list.Permission.Rows.Cast<PermissionDS.PermissionRow>()).Permission);
        }
    }
}
