/*
 * Builds the child entities of one permission group row and flattens their grid rows. The
 * constructor stores the group row and the data set, then fills the collection at once, keeping
 * only rows of the "PermissionEntity" table whose PermissionEntityGroup_ID matches the group's
 * PermissionEntityGroupID. GetDataRows hands the group's name to the first entity only and an
 * empty name to each later one.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using Rallavik.UI.Wpf.MVVM;


namespace Rallavik.UI.Wpf.ViewModel
{
    // nested within the overall PermissionGrid element
    // it contains multiple PermissionEntity objects
    public class PermissionEntityGroup : ObservableObject
    {
        ObservableCollection<PermissionEntity> _permissionEntity;
        DataRow PEGrow;
        DataSet ds;

        public PermissionEntityGroup(DataRow row,DataSet ds)
        {
            PEGrow = row;
            this.ds = ds;
            CreatePermissionEntity();
        }

        private void CreatePermissionEntity()
        {
            _permissionEntity = new ObservableCollection<PermissionEntity>();

            DataTable dtPE = ds.Tables["PermissionEntity"];

            foreach (DataRow row in dtPE.Rows)
            {
                // Both columns are cast to int, so a DBNull or non-int value in either column
                // throws InvalidCastException instead of being skipped.
                if ((int)PEGrow["PermissionEntityGroupID"] == (int)row["PermissionEntityGroup_ID"])
                    _permissionEntity.Add(new PermissionEntity(row,ds));
            }
        }

        // Used to compile data for the grid
        // Appends all the Rows for the PermissionEntities it contains 
        internal DataRow[] GetDataRows(DataTable table, bool excel = false)
        {
            List<DataRow> listbuild = new List<DataRow>();

            string name = PEGrow["Name"].ToString() ;
            foreach (var item in _permissionEntity)
            {
                listbuild.AddRange(item.GetDataRows(table,name,excel));
                // For a group "Admin" with entities A and B, A receives "Admin" and B receives "".
                name ="";
            }

                
            // A group with no entities yields an empty array.
            return listbuild.ToArray();
        }
    }
}
