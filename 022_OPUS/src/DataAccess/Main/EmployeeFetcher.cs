/*
 * Reads employee data from SQL Server into DataSets, and answers a few scalar questions such as
 * the highest employee number or how many license IDs are unknown. Most public methods follow one
 * sequence on shared fields declared outside this class. They create a fresh DataSetToUse, then
 * set SelectString, the parameter list selectParamsArrList, the result-set-to-table mappings in
 * tableMapArray and CmdType, then call GetData and return DataSetToUse. The three stored-procedure
 * methods translate EmployeeDataSelection bits into procedure flags, table mappings and
 * keys/relations, so those helpers must test the same bits. Because state is per instance, one
 * call overwrites the query setup left by the previous one.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;
using OPUS.Data.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Specialises MainActorFetcher for employees, reusing its fill and constraint helpers while
    /// supplying employee-specific SQL and table layouts.
    /// </summary>
    public class EmployeeFetcher : MainActorFetcher
    {
        public EmployeeFetcher(): base() { }

        /// <summary> Sets select parameters, dep on EmployeeDataSelection </summary>
        protected virtual void SetSelectParams(OPUS.Data.Main.EmployeeDataSelection DS) 
        {
            // A new list is created on every call, so parameters from an earlier query never leak
            // into this one. The overload taking an employee ID relies on this list already
            // existing when it appends.
            selectParamsArrList = new ArrayList();
           
            //Address
            if (((int)DS & (int)EmployeeDataSelection.Address) == (int)EmployeeDataSelection.Address)
            {
                // The bit test checks that every bit of the Address flag is present in DS. The
                // procedure receives 1 to include the address section and 0 otherwise.
                selectParamsArrList.Add(new SqlParameter("@Address", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Address", 0));
            }
            //Phone
            selectParamsArrList.Add(new SqlParameter("@Phone", 0));

            //Business
            if (((int)DS & (int)EmployeeDataSelection.Business) == (int)EmployeeDataSelection.Business)
            {
                // Business follows the same rule as Address. When this bit is set,
                // SetTableMapArray also adds an EmployeeBusiness mapping, so both must stay in
                // step.
                selectParamsArrList.Add(new SqlParameter("@Business", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Business", 0));
            }
            //Team
            if (((int)DS & (int)EmployeeDataSelection.Team) == (int)EmployeeDataSelection.Team)
            {
                // When the Team bit is set, this produces @Team = 1, and SetTableMapArray(DS) maps
                // an EmployeeTeam table to match.
                selectParamsArrList.Add(new SqlParameter("@Team", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Team", 0));
            }
            //Groups/roles
            if (((int)DS & (int)(EmployeeDataSelection.WorkerGroups | EmployeeDataSelection.Role)) == (int)(EmployeeDataSelection.WorkerGroups | EmployeeDataSelection.Role))
            {
                selectParamsArrList.Add(new SqlParameter("@Groups", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Groups", 0));
            }
        }

        /// <summary> Sets select parameters, dep on EmployeeDataSelection </summary>
        protected virtual void SetSelectParams(OPUS.Data.Main.EmployeeDataSelection DS, int employeeID)
        {
            // Must run first because it replaces selectParamsArrList. Adding @EmployeeID before
            // this call would lose it.
            SetSelectParams(DS);

            //employeeID
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));

        }

        /// <summary> Sets select parameters for scheduling, employeeID, officeID </summary>
        protected virtual void SetSelectParams(int employeeID, int officeID, string quitted)
        {
            // Builds the three inputs for SelectEmployeeToActivate, independent of any
            // EmployeeDataSelection. The quit date is passed through as the caller's string,
            // unparsed.
            selectParamsArrList = new ArrayList();
            // EmployeeID
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));

            // OfficeID
            selectParamsArrList.Add(new SqlParameter("@OfficeID", officeID));

            //QuittedDate
            selectParamsArrList.Add(new SqlParameter("@Quitted", quitted));

        }

        /// <summary> Explicitly sets the table names of the returned tables from each respective strored procedure. </summary> 
        protected virtual void SetTableMapArray()
        {
            // The fixed four-table layout used by GetEmployeeToActivate. A DataAdapter names
            // returned result sets "Table", "Table1", "Table2" and so on by position. Since the
            // list is fresh, Count gives the next suffix: after Employee Count is 1, so Office
            // maps from "Table1", Business from "Table2" and Team from "Table3".
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Office"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Business"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Team"));
        }

        /// <summary> Explicitly sets the table names of the returned tables from each respective strored procedure,
        /// dep on EmployeeDataSelection </summary> 
        protected virtual void SetTableMapArray(OPUS.Data.Main.EmployeeDataSelection DS)
        {
            //Always
            tableMapArray = new ArrayList();
            // The first result set is always Employee. Each optional table then takes the next
            // positional name, so the suffix depends on which earlier flags were set. Example: DS
            // with Address and Team only gives Employee from "Table", Address from "Table1" and
            // EmployeeTeam from "Table2". The order of these if-blocks therefore decides which
            // result set receives which name.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            if (((int)DS & (int)EmployeeDataSelection.Address) == (int)EmployeeDataSelection.Address)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Address"));
            }
            if (((int)DS & (int)EmployeeDataSelection.Business) == (int)EmployeeDataSelection.Business)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "EmployeeBusiness"));
            }
            if (((int)DS & (int)EmployeeDataSelection.Team) == (int)EmployeeDataSelection.Team)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "EmployeeTeam"));
            }

            // Uses the same combined WorkerGroups|Role test as @Groups in SetSelectParams, so the
            // mapping is added exactly when the flag sent to the procedure is 1.
            if (((int)DS & (int)(EmployeeDataSelection.WorkerGroups | EmployeeDataSelection.Role)) == (int)(EmployeeDataSelection.WorkerGroups | EmployeeDataSelection.Role))
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkActorGroup"));
            }
        }

        /// <summary> Explicitly establishes relations in the dataset of tables, dep on EmployeeDataSelection. </summary> 
        protected virtual void SetDataSetRelations(OPUS.Data.Main.EmployeeDataSelection DS)
        {
            //Always
            SetPrimaryKeyConstraint(DataSetToUse, "Employee", "ActorID", true); //Employee
            //Address
            if (((int)DS & (int)EmployeeDataSelection.Address) == (int)EmployeeDataSelection.Address)
            {
                // Runs after GetData, because the Address table exists in DataSetToUse only once
                // the fill has created it under the mapped name. The parent Employee.ActorID is
                // linked to the child Address.Actor_ID. A ChildRelations.Add with the same column
                // pair follows, so navigation via GetChildRows("Address") works.
                SetPrimaryKeyConstraint(DataSetToUse, "Address", "AddressID", true);
                SetForeignKeyConstraint(DataSetToUse, "Employee", "Address", "ActorID", "Actor_ID");
                // Update cildrelations
                DataSetToUse.Tables["Employee"].ChildRelations.Add("Address", DataSetToUse.Tables["Employee"].Columns["ActorID"], DataSetToUse.Tables["Address"].Columns["Actor_ID"]);
            }
            //Business
            if (((int)DS & (int)EmployeeDataSelection.Business) == (int)EmployeeDataSelection.Business)
            {
                // EmployeeBusiness is a link table, so its key is the Business_ID plus Employee_ID
                // pair. The relation below ties its rows to Employee through Employee_ID.
                SetPrimaryKeyConstraint(DataSetToUse, "EmployeeBusiness", new string[] { "Business_ID", "Employee_ID" });
                SetForeignKeyConstraint(DataSetToUse, "Employee", "EmployeeBusiness", "ActorID", "Employee_ID");
                // Update cildrelations
                DataSetToUse.Tables["Employee"].ChildRelations.Add("EmployeeBusiness", DataSetToUse.Tables["Employee"].Columns["ActorID"], DataSetToUse.Tables["EmployeeBusiness"].Columns["Employee_ID"]);
            }
            //Team
            if (((int)DS & (int)EmployeeDataSelection.Team) == (int)EmployeeDataSelection.Team)
            {
                // Like EmployeeBusiness, EmployeeTeam is keyed on the Team_ID/Employee_ID pair and
                // related to Employee via Employee_ID.
                SetPrimaryKeyConstraint(DataSetToUse, "EmployeeTeam", new string[] { "Team_ID", "Employee_ID" });
                SetForeignKeyConstraint(DataSetToUse, "Employee", "EmployeeTeam", "ActorID", "Employee_ID");
                // Update cildrelations
                DataSetToUse.Tables["Employee"].ChildRelations.Add("EmployeeTeam", DataSetToUse.Tables["Employee"].Columns["ActorID"], DataSetToUse.Tables["EmployeeTeam"].Columns["Employee_ID"]);
            }

            // Constraints are switched on only after every key and relation is in place. Setting
            // EnforceConstraints to true makes ADO.NET validate the loaded rows and throw a
            // ConstraintException if any of them break a key or relation.
            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary> Explicitly establishes relations in the dataset of tables. </summary> 
        protected virtual void SetDataSetRelations()
        {
            //Always
            SetPrimaryKeyConstraint(DataSetToUse, "Employee", "ActorID", true); //Employee
            // The fixed-layout counterpart used by GetEmployeeToActivate. Office receives a
            // primary key but no relation to Employee.
            SetPrimaryKeyConstraint(DataSetToUse, "Office", "OfficeID", true);  //Office

            //Business
            SetPrimaryKeyConstraint(DataSetToUse, "Business", "ActorID", true);
            // In this layout the Business table carries an Employee_ID column that points back to
            // Employee.ActorID, and the "Business" relation below is built on that column.
            SetForeignKeyConstraint(DataSetToUse, "Employee", "Business", "ActorID", "Employee_ID");
            // Update cildrelations
            DataSetToUse.Tables["Employee"].ChildRelations.Add("Business", DataSetToUse.Tables["Employee"].Columns["ActorID"], DataSetToUse.Tables["Business"].Columns["Employee_ID"]);

            //Team
            SetPrimaryKeyConstraint(DataSetToUse, "Team", "TeamID", true); //Team
            // Team is keyed on TeamID and, like Business, is linked back to Employee through its
            // Employee_ID column.
            SetForeignKeyConstraint(DataSetToUse, "Employee", "Team", "ActorID", "Employee_ID");
            // Update cildrelations
            DataSetToUse.Tables["Employee"].ChildRelations.Add("Team", DataSetToUse.Tables["Employee"].Columns["ActorID"], DataSetToUse.Tables["Team"].Columns["Employee_ID"]);

            // Validation of the filled rows happens here, after all keys and relations exist.
            // Violations surface as an exception from this line rather than from GetData.
            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary> Gets an employee dataset containing Employee, Office, Business and Team for the employee to activate. </summary> 
        public virtual DataSet GetEmployeeToActivate(int employeeID, int officeID, string quitted)
        {
           

            // The order below matters. Parameters and mappings must be set before GetData reads
            // them, and SetDataSetRelations must run after GetData because it indexes tables by
            // the mapped names.
            DataSetToUse = new DataSet();

            SelectString = "SelectEmployeeToActivate";
            // Uses the (employeeID, officeID, quitted) overload, which replaces the parameter list
            // outright.
            SetSelectParams(employeeID, officeID, quitted);

            // The parameterless mapping matches the four-table layout that SetDataSetRelations()
            // expects: Employee, Office, Business and Team.
            SetTableMapArray();

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            // StoredProcedure makes SelectString be used as a procedure name rather than as SQL
            // text.
            CmdType = CommandType.StoredProcedure;

            //Get
            GetData();
            // Adds keys and relations to the freshly filled tables and then enables constraint
            // checking.
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads every employee with the optional sections chosen by DS. It uses the DS-driven
        /// overloads so that the procedure flags, the table names and the relations all derive from
        /// the same bits.
        /// </summary>
        public virtual DataSet GetEmployeeDynamic(OPUS.Data.Main.EmployeeDataSelection DS)
        {
            DataSetToUse = new DataSet();

            SelectString = "SelectEmployeeDynamic";
            // Calls the one-argument overload, so no @EmployeeID is sent. The per-ID variant is
            // GetEmployeeDynamicByID(DS, employeeID).
            SetSelectParams(DS);

            SetTableMapArray(DS);

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.StoredProcedure;

            //Get
            GetData();
            // Keys and relations are added only for the tables that DS caused to be mapped.
            SetDataSetRelations(DS);
            return DataSetToUse;
        }
        /// <summary>
        /// Looks up one employee's actor row by the EmployeeLicenseID value held in the given row.
        /// The row must have that column, or the indexer throws. The value is passed as an object,
        /// so a DBNull becomes a SQL NULL parameter and matches nothing.
        /// </summary>
        public virtual DataSet getEmployeeActorID(DataRow employeeRow)
        {
            DataSetToUse = new DataSet();
           
            selectParamsArrList = new ArrayList();
            // The license ID travels as a parameter, while the table columns are fixed SQL text.
            selectParamsArrList.Add(new SqlParameter("@EmployeeLicenseID", employeeRow["EmployeeLicenseID"]));
            tableMapArray = new ArrayList();
            // Joins MainActor with EmployeeActor on ActorID and keeps only the employee whose
            // license ID matches. The result lands in a table named Employee.
            SelectString = "SELECT MainActor.ActorID, MainActor.Firstname, MainActor.Lastname, EmployeeActor.EmployeeLicenseID FROM MainActor, EmployeeActor WHERE MainActor.ActorID = EmployeeActor.ActorID AND EmployeeActor.EmployeeLicenseID = @EmployeeLicenseID ";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));
          

            //Prepare
            CmdType = CommandType.Text;

            //Get
            GetData();
            
            // UpdRowSource is not assigned in this method, so it keeps whatever value an earlier
            // call on this instance left.
            return DataSetToUse;
        }

        public int GetLargestEmployeeNo()
        {
            // MAX over EmployeeActor yields NULL when the table has no rows. Both a null result
            // and DBNull are folded into 0 below.
            object largestEmployeeNo = ExecuteSQLScalar("Select max(EmployeeNo) from EmployeeActor");
            if (largestEmployeeNo == null || largestEmployeeNo == DBNull.Value)
            {
                return 0;
            }
            // Unboxing needs the scalar to be a boxed int, so a column of another numeric type
            // would throw InvalidCastException. Example: highest EmployeeNo 41 returns 41, and an
            // empty table returns 0.
            return (int)largestEmployeeNo;
        }

        public virtual DataSet GetEmployeeDynamicByID(OPUS.Data.Main.EmployeeDataSelection DS, int employeeID)
        {

            DataSetToUse = new DataSet();

            SelectString = "SelectEmployeeDynamicByID";
            // The two-argument overload first rebuilds the flag parameters, then appends
            // @EmployeeID as the last entry.
            SetSelectParams(DS, employeeID);

            SetTableMapArray(DS);

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.StoredProcedure;

            //Get
            GetData();
            // Relations follow the same DS bits that chose the table mappings, so the tables they
            // refer to exist after the fill.
            SetDataSetRelations(DS);

            return DataSetToUse;
        }

        /// <summary>
        /// Lists the names of businesses where this employee has a WorkPeriod starting after the
        /// database server's current time. GetDate() is evaluated on the server, not on the client.
        /// </summary>
        public virtual DataSet GetScheduledBusinesses(int employeeID)
        {

            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));
            // DISTINCT in the subquery plus the IN test means each business appears once, however
            // many future periods it has.
            SelectString = "SELECT CompanyName FROM Business WHERE ActorID IN (SELECT DISTINCT Business_ID FROM WorkPeriod WHERE Employee_ID = @EmployeeID AND PeriodStart > GetDate())";
           

            //Prepare
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Fetches rows from EmployeeSimple matching any of the given actor IDs or license IDs. The
        /// two lists are combined with OR, so a row matching either list is returned. Neither list
        /// may be null, since both are read through Count.
        /// </summary>
        public virtual DataSet GetEmployeeDynamicByID(List<int> actorID, List<int> BID)
        {
            StringBuilder whereStatement = new StringBuilder();
            StringBuilder whereBIDStatement = new StringBuilder();
            // Builds a comma-separated list, placing the separator before every item except the
            // first. Example: [3, 7] becomes "3, 7".
            for (int i = 0; i < actorID.Count; i++)
            {
                if (whereStatement.Length > 0)
                {
                    whereStatement.Append(", " + actorID[i].ToString());
                }
                else
                {
                    whereStatement.Append(actorID[i].ToString());
                }
            }
            // Builds the license-ID list the same way. Example: [12] becomes "12".
            for (int i = 0; i < BID.Count; i++)
            {
                if (whereBIDStatement.Length > 0)
                {
                    whereBIDStatement.Append(", " + BID[i].ToString());
                }
                else
                {
                    whereBIDStatement.Append(BID[i].ToString());
                }
            }            
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM EmployeeSimple ";
            // Combining both examples gives "SELECT * FROM EmployeeSimple WHERE ActorID in(3, 7)
            // OR EmployeeLicenseID in(12) ".
            if (whereStatement.Length > 0)
                SelectString += "WHERE ActorID in(" + whereStatement.ToString() + ") ";
            if (whereBIDStatement.Length > 0)
            {
                // The first non-empty list supplies the WHERE keyword, and the second joins with
                // OR. With only license IDs, the WHERE has to come from this branch.
                if (whereStatement.Length > 0)
                    SelectString += " OR EmployeeLicenseID in(" + whereBIDStatement.ToString() + ") ";
                else
                    SelectString += " WHERE EmployeeLicenseID in(" + whereBIDStatement.ToString() + ") ";
            }
            
            // With both lists empty, no WHERE would be added and every row would be returned.
            // Filtering on ActorID = -1 instead limits the result to rows with that ID.
            if(whereStatement.Length == 0 && whereBIDStatement.Length == 0)
            {
                SelectString += " WHERE ActorID = -1 ";
            }
            // The numeric IDs are embedded in the SQL text, so no parameters are needed and the
            // list is simply cleared.
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();
            
            return DataSetToUse;
        }


        /// <summary>
        /// Loads the NumberHolder rows whose Type is 1 into a table named CustomerNoRange.
        /// </summary>
        public DataSet GetCustomerNoRange()
        {
            DataSetToUse = new DataSet();
            
            SelectString = "SELECT * FROM NumberHolder WHERE Type = 1";
            selectParamsArrList = new ArrayList();
           
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CustomerNoRange"));
           
            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads one teacher's employee and actor fields into a table named Employee.
        /// </summary>
        public DataSet GetUniEmployee(int actorID)
        {
            DataSetToUse = new DataSet();

            // Cast(null as int) adds a Class column that is always NULL, giving the table that
            // column without reading it from any source table.
            SelectString = "SELECT     TeacherActor.ActorID, EmployeeActor.WorkerGroup_ID, Cast(null as int) As Class, MainActor.FirstName, MainActor.LastName, MainActor.Initials, MainActor.Title, MainActor.Active,MainActor.RegDate, MainActor.RevDate, EmployeeActor.EmployeeLicenseID, EmployeeActor.EmployeeNo, MainActor.ActorType, MainActor.HaveNBActor," + Environment.NewLine;
            SelectString += "EmployeeActor.EmployeeType, EmployeeActor.ActiveLicense,EmployeeActor.UseOwnAppTexts,EmployeeActor.AppDisplProvider,EmployeeActor.AppDisplDuration,EmployeeActor.AppTimePeriod, EmployeeActor.UseOwnDRItems, EmployeeActor.UseOwnPriceRange, EmployeeActor.ServicePermission " + Environment.NewLine;
            // TeacherActor is the driving table and the other two are LEFT OUTER joins. However,
            // the WHERE on MainActor.ActorID drops any row that has no MainActor match, so only
            // teachers with a MainActor row are returned.
            SelectString += "FROM         TeacherActor LEFT OUTER JOIN " + Environment.NewLine;
            SelectString += "EmployeeActor ON TeacherActor.ActorID = EmployeeActor.ActorID LEFT OUTER JOIN " + Environment.NewLine;
            SelectString += "MainActor ON TeacherActor.ActorID = MainActor.ActorID " + Environment.NewLine;
            // Environment.NewLine separates the fragments, so the clauses stay apart even where a
            // fragment has no trailing space. The integer ID is written directly into the text.
            SelectString += "WHERE MainActor.ActorID = " + actorID.ToString();
            


            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns active, licensed employees linked to any resource in the given ID string. The
        /// string is handed whole to dbo.GetArrayList as one parameter, and null is sent as an
        /// empty string.
        /// </summary>
        public virtual DataSet GetEmployeeByResourceIDArray(string resourceIDArray)
        {
            DataSetToUse = new DataSet();

            // DISTINCT collapses employees linked to several of the requested resources into a
            // single row each.
            SelectString = "SELECT DISTINCT EmployeeNo, DisplayedName, ActorID FROM EmployeeSimple WHERE ActorID IN (Select Employee_ID FROM lnkEmployeeResource WHERE Active = 1 AND ActiveLicense = 1 AND Resource_ID IN (SELECT * FROM dbo.GetArrayList(@ResourceIDArray)))";
            selectParamsArrList = new ArrayList() { new SqlParameter("@ResourceIDArray", resourceIDArray ?? "") };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "EmployeeResource"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Collects the distinct RID values found for one license ID across journal, betaling,
        /// FKassen and kjoBehAvtale. It also adds Business_ID from SMS, where the ID is matched
        /// against employee_id instead of bid.
        /// </summary>
        public virtual DataSet GetEmployeesBusinessesByELID(int employeeLicenseID)
        {
            DataSetToUse = new DataSet();
            
            // UNION also removes duplicates across the five selects, so an RID present in several
            // tables appears once in the result.
            SelectString = "select DISTINCT RID from journal where bid = " + employeeLicenseID.ToString();
            SelectString += " union ";
            SelectString += " select DISTINCT RID from betaling where bid = " + employeeLicenseID.ToString();
            SelectString += " union";
            SelectString += " select DISTINCT RID from FKassen where bid = " + employeeLicenseID.ToString();
            SelectString += " union";
            SelectString += " select DISTINCT RID from kjoBehAvtale where bid = " + employeeLicenseID.ToString();
            SelectString += " union";
            // The alias RID gives this branch the same column name as the others. The
            // single-column result is mapped to a table named Business.
            SelectString += " select DISTINCT Business_ID as RID from SMS where employee_id = " + employeeLicenseID.ToString();

          

            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns rows from other employees that already hold this OptionalEmployeeNo. An empty
        /// Employee table means the number is unused.
        /// </summary>
        public virtual DataSet CheckUniqueOptionalEmployeeNo(String employeeNo, int employeeID)
        {
            // Excluding the caller's own ActorID lets an employee keep its current number without
            // it counting as a clash.
            SelectString = "SELECT ActorID FROM EmployeeActor WHERE OptionalEmployeeNo = @EmployeeNo AND NOT ActorID = " + employeeID.ToString();
            // A null number is sent as an empty string, so it is checked against employees whose
            // OptionalEmployeeNo is the empty string.
            selectParamsArrList = new ArrayList() { new SqlParameter("@EmployeeNo", employeeNo ?? "") };
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Finds EmployeeActor rows whose EPrescriptionUsername equals the given name. A null name
        /// is sent as the empty string.
        /// </summary>
        public virtual DataSet GetEmployeeByEPrescriptionUsername(String ePrecriptionUserName)
        {
            SelectString = "SELECT * FROM EmployeeActor WHERE EPrescriptionUsername = @EPrescriptionUsername";
            selectParamsArrList = new ArrayList() { new SqlParameter("@EPrescriptionUsername", ePrecriptionUserName ?? "") };
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns how many of the given license IDs have no EmployeeActor row, computed as the
        /// list size minus the number of matching rows.
        /// </summary>
        public int CheckEmployeeExists(List<int> employeeLicenseID)
        {
            StringBuilder whereStatement = new StringBuilder();
            // Joins the IDs into a comma list, for example [5, 5, 9] becomes "5, 5, 9".
            for (int i = 0; i < employeeLicenseID.Count; i++)
            {
                if (whereStatement.Length > 0)
                {
                    whereStatement.Append(", " + employeeLicenseID[i].ToString());
                }
                else
                {
                    whereStatement.Append(employeeLicenseID[i].ToString());
                }
            }
            
            // IN matches each table row once, however often its ID appears in the list. Example:
            // [5, 5, 9] with one row for 5 and none for 9 counts 1, and the method returns 3 - 1 =
            // 2.
            string validateEmployeeSql = "SELECT COUNT(*) FROM EmployeeActor WHERE EmployeeLicenseID in(" + whereStatement.ToString() + ")";
            object noOfExistingEmployees = this.ExecuteSQLScalar(validateEmployeeSql);
            int noOfEmployees = 0;
            // Only an int scalar is used. Any other type leaves the count at 0, which makes every
            // ID look missing.
            if (noOfExistingEmployees.GetType() == typeof(int))
            {
                noOfEmployees = (int)noOfExistingEmployees;
            }
            return employeeLicenseID.Count - noOfEmployees;
        }


        /// <summary>
        /// Returns one worker group when WGID is positive, otherwise every group, ordered by WGID.
        /// </summary>
        public virtual DataSet GetWorkerGroups(int WGID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM WorkerGroup ";
            // Any WGID of 0 or below skips the filter. Example: 4 gives "SELECT * FROM WorkerGroup
            // WHERE WGID = 4 ORDER BY WGID ".
            if (WGID > 0)
                SelectString += "WHERE WGID = " + WGID.ToString();
            SelectString += " ORDER BY WGID ";

            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WorkerGroup"));



            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns company name and OrgNo for MainActor rows whose ActorType is -1 or -2, as table
        /// ExternalEmployeeBusinesses.
        /// </summary>
        public virtual DataSet GetExternalEmployeeBusinesses()
        {
            DataSetToUse = new DataSet();

            SelectString = "select CompanyName, OrgNo from MainActor where ActorType = -1 or ActorType = -2";



            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ExternalEmployeeBusinesses"));



            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Searches MainActor rows of one actor type with substring filters on name, title and
        /// company. The result goes into a table named ExternalPartners.
        /// </summary>
        public virtual DataSet GetExternalSpecialistsDentists(String companyName, string firstName, string lastName, string title, int actorType, bool onlyActive = false)
        {
            DataSetToUse = new DataSet();

            // The integer actorType is written into the IN list as a single value, so exactly one
            // type is matched.
            SelectString = "SELECT FirstName, LastName, Title, EmailExtranet, CompanyName, OrgNo, ActorType,Active, ActorID from MainActor where ActorType in (" + actorType + ")";
            // Each filter is wrapped in % wildcards, and COALESCE turns NULL columns into ''. An
            // empty filter therefore matches every row, including rows where the column is NULL.
            // Example: firstName "an" matches "Jan" and "Anna" only as the database collation
            // allows.
            SelectString += "and COALESCE(FirstName, '') LIKE '%' + @firstName + '%'";
            SelectString += "and COALESCE(LastName, '') LIKE '%' + @lastName + '%'";
            SelectString += "and COALESCE(Title, '') LIKE '%' + @title + '%'";
            SelectString += "and COALESCE(CompanyName, '') LIKE '%' + @companyName + '%'";
            if (onlyActive)
            {
                SelectString += " and Active = 1";
            }
            // Nulls become empty strings, so an omitted filter matches everything instead of
            // making the LIKE unknown.
            selectParamsArrList = new ArrayList() { new SqlParameter("@firstName", firstName ?? ""), new SqlParameter("@lastName", lastName ?? ""), new SqlParameter("@title", title ?? ""), new SqlParameter("@companyName", companyName ?? "") };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ExternalPartners"));



            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Lists employees together with the business they are linked to and that business's
        /// enterprise. An employee linked to several businesses appears once per business.
        /// </summary>
        public virtual DataSet GetAllEmployees(String firstName, String lastName, String title, String companyName, bool onlyActive = false)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT e.firstname AS FirstName,";
            SelectString += "e.lastname AS LastName,";
            SelectString += "e.title AS Title,";
            SelectString += "e.EmailExtranet AS EmailExtranet,";
            SelectString += "e.ActorID AS ActorID,";
            SelectString += "e.ActorType AS ActorType,";
            SelectString += " e.Active,";
            SelectString += "b.DisplayedName AS BusinessName,";
            SelectString += "b.OrgNo AS BusinessOrgNr,";
            SelectString += "b.ActorID AS BusinessActorID,";
            SelectString += "b.ActorType AS BusinessActorType,";
            SelectString += "b.EmailExtranet AS BusinessHerId,";
            SelectString += "ent.DisplayedName AS EnterpriseName,";
            SelectString += "ent.OrgNo AS EnterpriseOrgNr,";
            SelectString += "ent.ActorID AS EnterpriseActorID,";
            SelectString += "ent.ActorType AS EnterpriceActorType, ";
            SelectString += "e.DisplayedName AS EmployeeDisplayedName, ";
            // Left-pads EmployeeNo with zeros to four characters and appends the displayed name.
            // Example: EmployeeNo 42 and name "Berg" produce "0042 Berg".
            SelectString += "(REPLICATE( '0' , 4 - LEN( e.EmployeeNo )) + CAST( e.EmployeeNo as Varchar(4) ) + ' ' + e.DisplayedName) AS EmployeeKiName ";
            SelectString += "FROM Employee AS e ";
            // All joins are inner, so employees without a business link, or businesses without an
            // enterprise, are left out.
            SelectString += "JOIN lnkEmployeeBusiness AS lnk ";
            SelectString += "ON e.ActorID = lnk.Employee_ID ";
            SelectString += "JOIN Business AS b ";
            SelectString += "ON lnk.Business_ID = b.ActorID ";
            SelectString += "JOIN Enterprise AS ent ";
            SelectString += "ON b.Enterprise_ID = ent.ActorID ";
            // The search filters are attached to the last JOIN's ON clause. For inner joins this
            // narrows the rows just as a WHERE clause would.
            SelectString += "AND COALESCE(e.firstname, '') LIKE '%' + @firstName + '%'";
            SelectString += "AND COALESCE(e.lastname, '') LIKE '%' + @lastName + '%'";
            SelectString += "AND COALESCE(e.title, '') LIKE '%' + @title + '%'";
            // The companyName argument is bound to @displayedName and matched against the
            // business's DisplayedName.
            SelectString += "AND COALESCE(b.DisplayedName, '') LIKE '%' + @displayedName + '%'";
            if (onlyActive)
            {
                SelectString += " AND e.Active = 1";
            }

            selectParamsArrList = new ArrayList() { new SqlParameter("@firstName", firstName ?? ""),
                                                    new SqlParameter("@lastName", lastName ?? ""),
                                                    new SqlParameter("@title", title ?? ""),
                                                    new SqlParameter("@displayedName", companyName ?? "") };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "EmployeeBusiness"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Finds employees by DisplayedPersonalNo, joining EmployeeActor with MainActor. Unlike the
        /// other text searches, ssn is passed as given, with no empty-string substitute for null.
        /// </summary>
        public virtual DataSet GetEmployeeBySSN(string ssn)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM EmployeeActor INNER JOIN MainActor ON EmployeeActor.ActorID = MainActor.ActorID WHERE DisplayedPersonalNo = @SSN";

            selectParamsArrList = new ArrayList() { new SqlParameter("@SSN", ssn) };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));



            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the ActorID of every employee whose MainActor row has Active = 1, as a
        /// one-column Employee table.
        /// </summary>
        public virtual DataSet GetActiveEmployeeIDList()
        {
           
            DataSetToUse = new DataSet();

            SelectString = "SELECT EmployeeActor.ActorID FROM EmployeeActor INNER JOIN MainActor ON EmployeeActor.ActorID = MainActor.ActorID  WHERE MainActor.Active = 1";
          
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();

            return DataSetToUse;
        }
        /// <summary>
        /// employeeTypeId = HER, employeeId = HerId of business
        /// employeeTypeId = LOK, employeeId = Employee ActorID of business
        /// </summary>
        internal int GetEmployeeActorIdByEmployeeTypeId(string employeeId, string employeeTypeId)
        {
            
            DataSetToUse = new DataSet();
            // The type code picks the lookup column. "HER" and any unlisted code match
            // EmailExtranet, while "LOK", "LOP" and "XXX" match ActorId. Every branch also
            // requires ActorType = -10.
            switch(employeeTypeId)
            {
                case "HER":
                    SelectString = "SELECT ActorID from MainActor WHERE EmailExtranet = @EmployeeId AND ActorType = -10";
                    break;
                case "LOK":
                case "LOP":
                    SelectString = "SELECT ActorID from MainActor WHERE ActorId = @EmployeeId AND ActorType = -10";
                    break;
                case "XXX":
                    SelectString = "SELECT ActorID from MainActor WHERE ActorId = @EmployeeId AND ActorType = -10";
                    break;
                default:
                    SelectString = "SELECT ActorID from MainActor WHERE EmailExtranet = @EmployeeId AND ActorType = -10";
                    break;
            }
            // The ID always travels as a string parameter. For the ActorId branches the database
            // must convert it to compare with that column.
            selectParamsArrList = new ArrayList() { new SqlParameter("@EmployeeId", employeeId ?? "") };
            tableMapArray = new ArrayList();

           
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "MainActor"));



            //Prepare
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;

            //Get
            GetData();
            // Tables[0] is the MainActor table created by the fill. The first matching row wins,
            // and no match returns 0.
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                // Unboxing requires ActorID to come back as an int. Any other column type would
                // throw here.
                return (int)DataSetToUse.Tables[0].Rows[0]["ActorID"];
            }
            return 0;
        }

    }
}
