// One permission entity of the permission grid (PermissionEntityGroup, PermissionGrid's table),
// a row for each right its permission type offers (the rights and labels of 032's ctrlPermissionRow), with a column a user
// group telling whether the group holds that right on the entity.
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Main;
using Rallavik.UI.Wpf.MVVM;
using MainRes = OPUS.UI.Main.Properties.Resources;

namespace Rallavik.UI.Wpf.ViewModel
{
    public class PermissionEntity : ObservableObject
    {
        internal static readonly KeyValuePair<Permission, string>[] Rights =
        {
            new KeyValuePair<Permission, string>(Permission.Read, MainRes.ResText_checkRead),
            new KeyValuePair<Permission, string>(Permission.Create, MainRes.ResText_checkCreate),
            new KeyValuePair<Permission, string>(Permission.Modify, MainRes.ResText_checkModify),
            new KeyValuePair<Permission, string>(Permission.Delete, OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", "")),
            new KeyValuePair<Permission, string>(Permission.View, MainRes.ResText_checkView),
            new KeyValuePair<Permission, string>(Permission.Yes, MainRes.ResText_checkYes),
            new KeyValuePair<Permission, string>(Permission.Own, MainRes.ctrlPermissionRow_chkOwn_Text),
            new KeyValuePair<Permission, string>(Permission.All, MainRes.ctrlPermissionRow_chkAll_Text),
            new KeyValuePair<Permission, string>(Permission.FullControl, MainRes.ctrlPermissionRow_chkFullControl_Text),
        };

        private readonly DataRow _row;
        private readonly DataSet _ds;

        public PermissionEntity(DataRow row, DataSet ds)
        {
            _row = row;
            _ds = ds;
        }

        // The entity's name is shown on its first row only, as the group shows its category on its first entity.
        internal IEnumerable<DataRow> GetDataRows(DataTable table, string categoryName, bool excel)
        {
            int id = (int)_row["PermissionEntityID"];
            DataRow[] type = _ds.Tables["PermissionType"].Select("PermissionTypeID = " + (int)_row["PermissionType_ID"]);
            int offered = type.Length > 0 ? (int)type[0]["PermissionCode"] : 0;
            string name = _row["Name"].ToString();
            var rows = new List<DataRow>();
            foreach (KeyValuePair<Permission, string> right in Rights)
            {
                if ((offered & (int)right.Key) == 0)
                    continue;
                DataRow row = table.NewRow();
                row[Properties.Resources.PermissionGrid_CategoryName] = categoryName;
                row[Properties.Resources.PermissionGrid_PermissionName] = name;
                row[Properties.Resources.PermissionGrid_Permission] = right.Value;
                if (!excel)
                {
                    row["PermissionID"] = id;
                    row["PermissionToolTip"] = _row["Description"];
                    row["PermissionInt"] = (short)right.Key;
                }
                foreach (DataRow group in _ds.Tables["UserGroup"].Rows)
                {
                    bool has = (GroupRights(id, (Guid)group["UserGroupGUID"]) & (int)right.Key) != 0;
                    row[group["UserGroupName"].ToString()] = excel ? has ? "X" : "" : has;
                }
                rows.Add(row);
                categoryName = "";
                name = "";
            }
            return rows;
        }

        private int GroupRights(int entityId, Guid group)
        {
            DataRow[] rows = _ds.Tables["Permission"].Select("PermissionEntity_ID = " + entityId + " AND UserGroup_GUID = '" + group + "'");
            // A group without a row of the entity holds the entity's default (as the program's permission check and 032's
            // ctrlPermissionRow read it).
            return rows.Length > 0 ? (short)rows[0]["Permission"] : Convert.ToInt32(_row["DefaultPermission"]);
        }
    }
}
