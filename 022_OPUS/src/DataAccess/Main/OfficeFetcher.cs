/*
 * Loads offices, optionally with their rooms and linked employees, into a DataSet named
 * OfficeDataSet. Each public method follows the same order: create DataSetToUse, set the SQL text
 * or stored procedure name, set parameters, map result sets to table names, call GetData, and then
 * add keys and relations that can only be built once the tables exist. An OfficeDataSelection
 * value decides whether employee data is fetched. The same Employee bit test is repeated in the
 * SQL, parameter, mapping and relation steps, so those steps stay in step with each other.
 */
using System;
using System.Data;
using System.Collections;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.Data.Main;
using OPUS.DataAccess.General;



namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Klasse til søgning i Office Opus tabellen
    /// </summary>
    public class OfficeFetcher : OPUSFetcher
    {
        public OfficeFetcher() { }


        protected virtual void SetSelectParams(int officeID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@OfficeID", officeID));
        }

        protected virtual void SetSelectParams(OfficeDataSelection DS)
        {
            selectParamsArrList = new ArrayList();
            //Check if bit 0 is set
            if ((OfficeDataSelection.Employee & DS) == OfficeDataSelection.Employee)
            {
                selectParamsArrList.Add(new SqlParameter("@Employee", 1));
            }
            else
            {
                // The object cast is needed because a literal 0 converts to SqlDbType and would
                // select the SqlParameter(string, SqlDbType) constructor instead of passing the
                // value 0.
                selectParamsArrList.Add(new SqlParameter("@Employee", (object)0));
            }
        }

        protected virtual void SetSelectParams(OfficeDataSelection DS, int officeID)
        {
            // This call replaces the whole list, so @OfficeID has to be added after it, not
            // before.
            SetSelectParams( DS);
            selectParamsArrList.Add( new SqlParameter("@OfficeID", officeID));
        }


        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Office"));
        }

        /// <summary>
        /// Result sets are named Table, Table1, Table2 in order, so the employee mapping takes its
        /// name from the current count. With a room table it becomes Table2, and without one it
        /// becomes Table1. This assumes offices come first, then rooms if requested, then
        /// employees.
        /// </summary>
        protected virtual void SetTableMapArray( OfficeDataSelection DS, bool room = false)
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Office"));

            if (room)
                tableMapArray.Add(new DataTableMapping("Table1", "Room"));

            //Check if bit 0 is set
            if ((OfficeDataSelection.Employee & DS) == OfficeDataSelection.Employee)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "OfficeEmployee"));
        }


        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Office", "OfficeID", true, -1, -1);

            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Has to run after GetData, because it looks up loaded tables and columns by name.
        /// Employee links get a composite key on Employee_ID and Office_ID, a foreign key to
        /// Office, and a relation named OfficeEmployee that leads from an office row to its links.
        /// </summary>
        protected virtual void SetDataSetRelations( OfficeDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Office", "OfficeID", true, -1, -1);

            //Check if bit 0 is set
            if ((OfficeDataSelection.Employee & DS) == OfficeDataSelection.Employee)
            {
                string[] arrColl = { "Employee_ID", "Office_ID" };
                SetPrimaryKeyConstraint(DataSetToUse, "OfficeEmployee", arrColl);
                SetForeignKeyConstraint(DataSetToUse, "Office", "OfficeEmployee", "OfficeID", "Office_ID");
                DataSetToUse.Tables["Office"].ChildRelations.Add("OfficeEmployee",
                    DataSetToUse.Tables["Office"].Columns["OfficeID"],
                    DataSetToUse.Tables["OfficeEmployee"].Columns["Office_ID"]);
            }

            // Turning constraints on checks the rows already loaded. In ADO.NET this throws a
            // ConstraintException if, for example, two link rows repeat the same employee and
            // office.
            DataSetToUse.EnforceConstraints = true;
        }





        public virtual DataSet GetOfficeByID(int officeID )
        {
            DataSetToUse = new DataSet("OfficeDataSet");
            SelectString = "SelectOfficeByID";
            SetSelectParams( officeID);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations();
            return DataSetToUse;
        }



        public virtual DataSet GetOfficeList()
        {
            DataSetToUse = new DataSet("OfficeDataSet");
            // This is a plain text query with no parameters, so selectParamsArrList is not set
            // here.
            SelectString = "\tSELECT   OfficeID, TS_Office,  OfficeName FROM\tOffice \n";

            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            SetDataSetRelations();
            return DataSetToUse;
        }


        public virtual DataSet GetOfficeDynamic( OfficeDataSelection DS)
        {
            DataSetToUse = new DataSet("OfficeDataSet");
            // Hard code sql string

            SelectString = "\tSELECT   OfficeID, TS_Office,  OfficeName FROM\tOffice \n";
            // The statements go as one batch and return separate result sets, which
            // SetTableMapArray(DS, true) names Office, Room and OfficeEmployee. Room gets no key
            // or relation afterwards.
            SelectString += "\tSELECT   RoomID, Office_ID, TS_Room, RoomName FROM\tRoom \n";

            //Check if bit 0 is set
            if ((OfficeDataSelection.Employee & DS) == OfficeDataSelection.Employee)
            {
                // EmployeeNo is left-padded to four digits and joined with title and names. ISNULL
                // drops a missing part together with its trailing space, so employee 7 with no
                // title starts "0007 " followed by first and last name.
                SelectString += "\tSELECT Employee_ID, Office_ID, EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') as DisplayedName \n";
                SelectString += "\tFROM lnkEmployeeWorksOffice LEFT JOIN Employee  ON Employee_ID = ActorID\n";
                SelectString += "\tORDER BY DisplayedName \n";
            }

            SetTableMapArray( DS, true);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            SetDataSetRelations( DS);
            return DataSetToUse;
        }



        public virtual DataSet GetOfficeDynamicByID( OfficeDataSelection DS, int officeID)
        {
            DataSetToUse = new DataSet("OfficeDataSet");

            SelectString = "SelectOfficeDynamicByID";
            SetSelectParams( DS, officeID);

            // Room is not mapped here, so any employee result set is expected as Table1.
            SetTableMapArray( DS);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations( DS);
            return DataSetToUse;
        }


    }
}
