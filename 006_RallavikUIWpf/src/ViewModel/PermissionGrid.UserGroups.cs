// The permission grid that 032 frmUserGroup's Permissions button opens (it posts OpenPermissionGridEventArgs), and its
// save of each PermissionChange: the grid's data is every user group's permission list as 032's frmUserGroupPermission reads one group's
// (MainWebService.GetUserGroupList, GetPermissionList), the entities and groups of the first list, the groups' rights side
// by side; a changed right is saved into its group's list and sent as frmUserGroupPermission sends it (UpdatePermission).
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;

namespace Rallavik.UI.Wpf.ViewModel
{
    public partial class PermissionGrid
    {
        private readonly Dictionary<Guid, PermissionDS> _groupLists = new Dictionary<Guid, PermissionDS>();

        public static PermissionGrid Create(OpenPermissionGridEventArgs e)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            UserGroupDS groups = opusGlobal.MainWebService.GetUserGroupList();
            var lists = new Dictionary<Guid, PermissionDS>();
            DataSet ds = null;
            foreach (DataRow group in groups.UserGroup.Rows)
            {
                Guid guid = (Guid)group["UserGroupGUID"];
                PermissionDS list = opusGlobal.MainWebService.GetPermissionList(PermissionOwnerType.UserGroup, guid);
                lists[guid] = list;
                if (ds == null)
                {
                    ds = list.Copy();
                    ds.Tables["Permission"].Clear();
                    ds.Tables.Add(groups.UserGroup.Copy());
                }
                foreach (DataRow right in list.Tables["Permission"].Rows)
                    ds.Tables["Permission"].ImportRow(right);
            }
            if (ds == null)
                return null;
            var grid = new PermissionGrid(ds);
            foreach (var list in lists)
                grid._groupLists.Add(list.Key, list.Value);
            return grid;
        }

        /// <summary>The user group of a grid column (the column is named after the group).</summary>
        public DataRow UserGroup(string name)
        {
            return ds.Tables["UserGroup"].Select("UserGroupName = '" + name.Replace("'", "''") + "'")[0];
        }

        /// <summary>Sets or clears each changed right in its group's list and sends each changed list.</summary>
        public void Save(IEnumerable<PermissionChange> changes)
        {
            var changed = new List<PermissionDS>();
            foreach (PermissionChange change in changes)
            {
                PermissionDS list = _groupLists[change.PermissionGUID];
                DataRow[] rows = list.Permission.Select("PermissionEntity_ID = " + change.PermissionID);
                DataRow row;
                if (rows.Length > 0)
                    row = rows[0];
                else
                {
                    PermissionDS.PermissionEntityRow entity = (PermissionDS.PermissionEntityRow)list.PermissionEntity.Select("PermissionEntityID = " + change.PermissionID)[0];
                    row = list.Permission.AddPermissionRow(entity, change.PermissionGUID, 0, 0, 0, (short)entity.DefaultPermission);
                    // A group's row holds no business, employee or application (as 032's ctrlPermissionRow leaves them).
                    row["Business_ID"] = row["Employee_ID"] = row["Application_ID"] = DBNull.Value;
                }
                short rights = (short)row["Permission"];
                row["Permission"] = change.PermissionValue ? (short)(rights | (short)change.newPermission) : (short)(rights & ~(short)change.newPermission);
                if (!changed.Contains(list))
                    changed.Add(list);
            }
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            foreach (PermissionDS list in changed)
            {
                PermissionDS saved = opusGlobal.MainWebService.UpdatePermission((PermissionDS)list.GetChanges());
                if (saved == null)
                    throw new InvalidOperationException(Properties.Resources.PermissionGridView_TitleWindow);
                list.Merge(saved);
                list.AcceptChanges();
            }
        }
    }
}
