/*
 * Turns a permission DataSet into flat DataTables for a nested grid and for an Excel export. The
 * constructor creates one PermissionEntityGroup per row of the "PermissionEntityGroup" table, and
 * each group builds its own entities. Each read of PermissionGridDS or ExcelTable builds a new
 * table: CreateTable lays out the columns, then the rows from each group are appended in group
 * order. PermissionChange only holds the four values given to its constructor.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using Rallavik.UI.Wpf.MVVM;


namespace Rallavik.UI.Wpf.ViewModel
{
    public class PermissionChange
    {
        public PermissionChange(Guid g, bool value, int id, OPUS.Main.Permission permission)
        {
            PermissionGUID = g;
            PermissionValue = value;
            PermissionID = id;
            newPermission = permission;
        }

        public Guid PermissionGUID { get; set; }
        public bool PermissionValue { get; set; }
        public int PermissionID { get; set; }
        public OPUS.Main.Permission newPermission { get; set; }
    }

    // top element in the Permission Manager's nested DataGrid
    public partial class PermissionGrid : ObservableObject
    {
        ObservableCollection<PermissionEntityGroup> _permissionEntityGroup;
        DataSet ds;

        // Constructor of PermissionGrid
        // It contains multiple PermissionEntityGroup objects
        public PermissionGrid(DataSet _ds)
        {
            ds = _ds;
            CreatePermissionEntityGroup();
            RaisePropertyChanged("PermissionGridDS");
        }

        private void CreatePermissionEntityGroup()
        {
            _permissionEntityGroup = new ObservableCollection<PermissionEntityGroup>();

            DataTable dtPEG = ds.Tables["PermissionEntityGroup"];
            foreach(DataRow row in dtPEG.Rows)
                _permissionEntityGroup.Add(new PermissionEntityGroup(row, ds));

            // Raised once the groups exist, so bound views read the grid table again.
            RaisePropertyChanged("PermissionGridDS");
        }

        public DataTable PermissionGridDS
        {
            get
            {
                // A new table is built on every read, so rows from an earlier read are not reused.
                DataTable table = CreateTable();
                // Add rows retrieved from it's children bottom-up
                foreach (var pegs in _permissionEntityGroup)
                {
                    // The table is handed down so rows are made against this schema;
                    // DataTable.Rows.Add rejects a row that already belongs to another table.
                    var rows = pegs.GetDataRows(table);
                    foreach (var row in rows)
                        table.Rows.Add(row);
                }

                return table;
            }
        }

        public DataTable ExcelTable
        {
            get
            {
                // Same group walk as PermissionGridDS, but with the text-only Excel schema, and
                // the flag is passed down to the entities.
                DataTable table = CreateTable(true);
                // Add rows retrieved from it's children bottom-up
                foreach (var pegs in _permissionEntityGroup)
                {
                    var rows = pegs.GetDataRows(table, true);
                    foreach (var row in rows)
                        table.Rows.Add(row);
                }

                return table;
            }
        }

        // Used to create column schema of the grid
        private DataTable CreateTable(bool excel = false)
        {
            DataTable resultTable = new DataTable("Result");

            // The Excel layout keeps only the three localized text columns; the grid layout also
            // carries PermissionID and PermissionToolTip before them and PermissionInt after them.
            if (excel)
            {
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_CategoryName, typeof(string));
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_PermissionName, typeof(string));
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_Permission, typeof(string));
            }
            else
            {
                resultTable.Columns.Add("PermissionID", typeof(int));
                resultTable.Columns.Add("PermissionToolTip", typeof(string));
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_CategoryName, typeof(string));
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_PermissionName, typeof(string));
                resultTable.Columns.Add(Properties.Resources.PermissionGrid_Permission, typeof(string));
                resultTable.Columns.Add("PermissionInt", typeof(short));
            }

            // One extra column is added per user group, named by UserGroupName;
            // DataColumnCollection.Add throws DuplicateNameException if two groups share a name,
            // or if a name equals one of the fixed columns.
            DataTable dt = ds.Tables["UserGroup"];

            foreach (DataRow c in dt.Rows)
            {

                // Grid columns are bool, while Excel columns are string, so both layouts show one
                // cell per user group and permission.
                if (excel)
                    resultTable.Columns.Add(c["UserGroupName"].ToString(), typeof(string));
                else
                    resultTable.Columns.Add(c["UserGroupName"].ToString(), typeof(bool)); 
            }

            return resultTable;
        }
    }
}
