/*
 * Builds a permission set by hand and checks that PermissionProvider enables a plain Button, an
 * OpusButton and menu items according to the rights granted for their entity. Granted fills a
 * PermissionByOwnerDS with one row and places it in the private _dsPermission field of an
 * OPUSPermission. The test then registers an entity and a required permission on each control
 * before ApplyPermissions reads that set.
 */
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class PermissionProviderTests
    {
        // The user's permission list as the server hands it (Permission table: PermissionEntity_ID, Permission).
        private static OPUSPermission Granted(int entity, Permission bits)
        {
            var ds = new PermissionByOwnerDS();
            DataRow row = ds.Permission.NewRow();
            row["PermissionEntity_ID"] = entity;
            row["Permission"] = (int)bits;
            ds.Permission.Rows.Add(row);
            var permissions = new OPUSPermission { PermissionOwnerType = PermissionOwnerType.Employee };
            // Reflection fills the private data set directly, so no server is called. If the field
            // is renamed, GetField returns null and the SetValue call throws.
            typeof(OPUSPermission).GetField("_dsPermission", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(permissions, ds);
            return permissions;
        }

        [Fact]
        public void ControlsAndMenusAreEnabledOnlyForTheRightsTheUserHolds()
        {
            var provider = new PermissionProvider();
            var save = new Button();
            var delete = new OpusButton();
            var menu = new ToolStripMenuItem("Patient");
            var open = new ToolStripMenuItem("Open");
            var remove = new ToolStripMenuItem("Remove");
            menu.DropDownItems.Add(open);
            menu.DropDownItems.Add(remove);

            provider.SetEntity(save, (Entity)10);
            provider.SetPermission(save, Permission.Modify);
            provider.SetEntity(delete, (Entity)10);
            provider.SetPermission(delete, Permission.Delete);
            provider.SetEntity(menu, (Entity)10);
            provider.SetPermission(menu, Permission.Read);
            provider.SetEntity(remove, (Entity)10);
            provider.SetPermission(remove, Permission.Delete);

            // Read plus Modify is granted for entity 10 but Delete is not. So save (Modify) and
            // menu (Read) pass, while delete and remove, which both need Delete, fail.
            provider.ApplyPermissions(Granted(10, Permission.Read | Permission.Modify));

            Assert.True(save.Enabled);
            Assert.False(delete.Enabled);
            Assert.False(delete.HasAccess);
            Assert.True(menu.Enabled);
            // an item without a permission of its own follows its menu; one with its own must pass it too
            Assert.True(open.Enabled);
            Assert.False(remove.Enabled);
        }
    }
}
