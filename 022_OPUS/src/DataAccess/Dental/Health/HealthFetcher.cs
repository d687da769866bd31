using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;
using OPUS.General;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental.Health
{
    /// <summary>
    /// Each fetch method resets DataSetToUse, SelectString and the parameter and mapping lists it
    /// shares with the others. Overlapping calls on one instance therefore overwrite each other.
    /// </summary>
    public class HealthFetcher : OPUSFetcher
    {

        public HealthFetcher()
        {
        }

        /// <summary>
        /// Get <see cref="System.Data.DataSet"/> containing health data for input added through <see cref="OPUS.DataAccess.Dental.Health.HealthMgr"/>.
        /// </summary>
        /// <param name="patientID">Patient to retrieve health info from.</param>
        /// <param name="getDeleted">Get deleted health info. This setting is not being used in the current version.</param>
        /// <returns>Result set with health info in one table using unique constraints for join key and state information in other tables for eeach health info field.</returns>
        public virtual DataSet GetHealthByCID(int patientID, bool getDeleted)
        {
            // Order matters here. The parameters, the table mapping and the command type must all
            // be set before GetData runs. Keys and relations can only be added after GetData, once
            // the tables exist.
            DataSetToUse = new DataSet();
            SelectString = "SelectHealthFullByPatientID";
            this.SetSelectParams(patientID, ParameterType.PatientID);
            // The procedure receives @GetDeleted and @GetLocked (the stored registrations, as the
            // health card reads them) in addition to the @PatientID set just above.
            // SetSelectParams replaces the whole parameter list, so it must be called first.
            selectParamsArrList.Add(new SqlParameter("@GetDeleted", getDeleted));
            selectParamsArrList.Add(new SqlParameter("@GetLocked", true));
            SetTableMapArray(TableType.All);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Get <see cref="System.Data.DataSet"/> containing health data for input added through <see cref="OPUS.DataAccess.Dental.Health.HealthMgr"/>.
        /// </summary>
        /// <param name="patientID">Id of patient actor registering health info.</param>
        /// <param name="getDeleted">Get deleted health info. This setting is not being used in the current version.</param>
        /// <param name="getLocked">Get locked health info. This setting is not being used in the current version.</param>
        /// <returns>Result set with health info in one table using unique constraints for join key and state information in other tables for eeach health info field.</returns>
        public virtual DataSet GetHealthByID(int patientID, bool getDeleted, bool getLocked)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectHealthFullByPatientID";
            this.SetSelectParams(patientID, ParameterType.PatientID);
            selectParamsArrList.Add(new SqlParameter("@GetDeleted", getDeleted));
            // This overload also sends @GetLocked to the same procedure.
            selectParamsArrList.Add(new SqlParameter("@GetLocked", getLocked));
            SetTableMapArray(TableType.All);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations();

            return DataSetToUse;
        }

        public DataSet GetCaveDataFields(int patientID)
        {
            // Only fields flagged GenCave whose property is set to 1 are returned. This covers all
            // of the patient's registrations, so the same field name can appear more than once.
            SelectString = "SELECT hf.FieldName AS CaveName " +
              " FROM Health h LEFT JOIN HealthProp hp ON hp.Health_ID = h.HealthID LEFT JOIN HealthField hf " +
              " ON hf.HealthFieldID = hp.HealthField_ID WHERE hf.GenCave = 1 " +
              " AND hp.PropValue = 1 AND h.Patient_ID = @patientID ORDER BY hf.FieldName";

            DataSetToUse = new DataSet();
            this.selectParamsArrList = new ArrayList() { new SqlParameter("@patientID", patientID) };

            this.tableMapArray = new ArrayList() {
            new DataTableMapping("Table", "CaveFields")
          };
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetLatestHealthDataFields(int patientID)
        {
            // The latest registration is the one with the highest HealthID for the patient, not
            // the newest RegDate. Only properties set to 1 are returned, in field-name order.
            SelectString = "SELECT hf.FieldName, hp.PropNB, hf.HealthFieldID " +
                             " FROM Health h LEFT JOIN HealthProp hp ON hp.Health_ID = h.HealthID " +
                             " LEFT JOIN HealthField hf ON hf.HealthFieldID = hp.HealthField_ID " +
                             " WHERE hp.PropValue = 1  " +
                             " AND h.Patient_ID = " +
                             " @PatientID " +

                             " AND h.HealthID = " +
                             " (SELECT MAX(h.HealthID) FROM Health h WHERE h.Patient_ID = @PatientID) " +

            " ORDER BY hf.FieldName";

            DataSetToUse = new DataSet();
            this.selectParamsArrList = new ArrayList() { new SqlParameter("@PatientID", patientID) };

            this.tableMapArray = new ArrayList() {
            new DataTableMapping("Table", "CaveFields")
          };
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        public string GetCaveLatestString(int patientID)
        {
            // GetCaveLatestString reads DataSetToUse after this call returns, so it depends on
            // this call leaving its result in that shared field and on nothing else replacing it
            // in between.
            GetLatestHealthDataFields(patientID);
            {
                // Create a list to store our health names.
                var healthNames = new List<string>();

                // Iterate through every DataRow in the DataSet.
                foreach (System.Data.DataRow dr in DataSetToUse.Tables[0].Rows)
                {
                    // Get the health name.
                    string name = (string)dr["FieldName"];

                    // We don't want to include Prisekskärmnr. in the cave string.
                    if ((int)dr["HealthFieldID"] != 45)
                    {

                        // Add the name to our list.
                        healthNames.Add(name);
                    }
                }

                // Join our list with a ", " delimiter. The cave string will
                // look something like "Latexallergi, Styrketabletter 10st/d"
                return String.Join(", ", healthNames);
            }
        }


        /// <summary>
        /// Get <see cref="System.Data.DataSet"/> containing the health registration of the actors listed in <b>actors</b> together
        /// with all health properties.
        /// The used SQL statement select all data for the patients listed in the provided list.
        /// </summary>
        /// <param name="actors">A list containing one or several PatientActor_IDs; The IDs are used to refere to the registration table</param>
        /// <returns>Data containing all health registrations for the listed actors. 
        /// Data arranged in tables [Health], [HealthProp], [HealthField] and [UseOfMedicament]</returns>
        public DataSet GetHealthForExport(String actors)
        {
            DataSetToUse = new DataSet();

            // Only the whole numbers in the caller's list reach the SQL text. For "3, x, 7" this
            // gives "3, 7". If no part parses, the list is empty and the IN clause has nothing in
            // it.
            string actorList = ToIdList(actors);

            // All four statements run as one batch. The adapter names their results Table, Table1,
            // Table2 and Table3 in the order they appear, and the mappings below depend on that
            // order.
            SelectString = "SELECT * FROM Health WHERE Patient_ID IN (" + actorList + ") \n";
            // Only properties of standard fields are exported, which matches the HealthField set
            // selected in the next statement.
            SelectString += "SELECT HealthProp.* FROM HealthProp, HealthField WHERE HealthProp.HealthField_ID = HealthField.HealthFieldID AND HealthField.IsStandard = 1 AND Health_ID IN (SELECT HealthID FROM Health WHERE Patient_ID IN (+ " + actorList + ")) \n";
            SelectString += "SELECT * FROM HealthField WHERE IsStandard = 1 \n";    //Get only standard HealthField items
            SelectString += "SELECT UseOfMedicamentID, Health_ID, Medicament_ID, Notes, MedicamentName FROM UseOfMedicament, Medicament WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID AND Health_ID IN (SELECT HealthID FROM Health WHERE Patient_ID IN (+ " + actorList + ")) ";

            // This replaces the DataSet created at the start of the method, so the result is
            // always a fresh set.
            DataSetToUse = new DataSet();
            this.selectParamsArrList = new ArrayList();

            this.tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Health"));
            tableMapArray.Add(new DataTableMapping("Table1", "HealthProp"));
            tableMapArray.Add(new DataTableMapping("Table2", "HealthField"));
            tableMapArray.Add(new DataTableMapping("Table3", "UseOfMedicament"));

      
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Keeps only the numeric IDs of a comma separated list.
        /// </summary>
        private static string ToIdList(string ids)
        {
            // Each part is trimmed and parsed on its own. Parts that are not whole numbers are
            // dropped silently, and repeated IDs are kept.
            List<string> items = new List<string>();

            if (!String.IsNullOrEmpty(ids))
            {
                foreach (string part in ids.Split(','))
                {
                    int id;
                    if (int.TryParse(part.Trim(), out id))
                        items.Add(id.ToString());
                }
            }

            return String.Join(", ", items);
        }

        /// <summary>
        /// Get <see cref="System.Data.DataSet"/> containing health data from input added through <see cref="OPUS.DataAccess.Dental.Health.HealthMgr"/>.
        /// OBS, this method will be deprecated. The GetHealthByCID method will be used to fetch health data both for cave part and health card.
        /// The reason for this to merge logic for fetching data dependening on if the fetching is done using CID, PatientID or HealthID.
        /// </summary>
        /// <param name="healthID">ID of <see cref="Dental.Health.HealthDTO"/> object.</param>
        /// <returns>Result set with health info in one table using unique constraints for join key and state information in other tables for eeach health info field.</returns>
        public virtual DataSet GetHealthByID(int healthID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectHealthFullByID";
            this.SetSelectParams(healthID, ParameterType.HealthID);
            SetTableMapArray(TableType.All);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Get <see cref="System.Data.DataSet"/> containing all health fields available for input added through <see cref="OPUS.DataAccess.Dental.Health.HealthMgr"/>.
        /// </summary>
        /// <param name="employeeID">Not used</param>
        /// <returns> Result set with a table of available health fields.</returns>
        public virtual DataSet GetHealthField(int employeeID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectHealthField";
            CmdType = CommandType.StoredProcedure;
            SetTableMapArray(TableType.HealthField);
            GetData();

            return DataSetToUse;
        }


        public virtual bool IsHealthRegistratedWithInAYear(int patientID)
        {
            // The window runs from one year before today to tomorrow, so registrations made at any
            // time today are included. For example, on a given day the range covers the same day a
            // year earlier up to the following day.
            string sqlStr = "SELECT COUNT(*) FROM Health WHERE Health.Patient_ID = " + patientID.ToString() +
                " AND Health.RegDate BETWEEN '" + OPUS.General.DBFunctions.SQLDateShort(DateTime.Today.AddYears(-1)) + "' AND '" + OPUS.General.DBFunctions.SQLDateShort(DateTime.Today.AddDays(1)) + "'";

            // Any registration in the window counts, whether or not it has been signed.
            if ((int)ExecuteSQLScalar(sqlStr) > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Count how many codes on the list do not yet exist in table HealthField.
        /// Used in data conversion
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        public int CheckHealthFieldExists(List<int> code)
        {
            // Builds a comma list of the codes. For [101, 102] this gives "101, 102".
            StringBuilder codes = new StringBuilder();

            for (int i = 0; i < code.Count; i++)
            {

                if (codes.Length > 0)
                {
                    codes.Append(", " + code[i].ToString());
                }
                else
                {
                    codes.Append(code[i].ToString());
                }
            }
            string sqlStr = "SELECT COUNT(*) FROM HealthField WHERE Code in(" + codes.ToString() + ")";
            object obj = ExecuteSQLScalar(sqlStr);

            int result = 0;
            // Any scalar result that is not an int is treated as zero matches, so the method then
            // reports that every code is missing.
            if (obj.GetType() == typeof(int))
            {
                result = (int)obj;
            }

            // Duplicate codes in the list are counted each time here but match only once in SQL,
            // so duplicates show up as missing.
            return (code.Count - result);
        }

        /// <summary>
        /// Used in data conversion
        /// </summary>
        /// <returns></returns>
        public virtual DataSet GetAllMedicament()
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectAllMedicament";
            SetTableMapArray(TableType.Medicament);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;
            // A null list means GetData runs the procedure without any parameters.
            this.selectParamsArrList = null;
            GetData();

            // The key is set so that rows can be found by MedicamentID.
            SetPrimaryKeyConstraint(DataSetToUse, "Medicament", "MedicamentID", true, -1, -1);

            return DataSetToUse;
        }

        /// <summary>
        /// Internal use when setting table map list.
        /// </summary>
        /// <param name="tabletype"></param>
        protected virtual void SetTableMapArray(TableType tabletype)
        {
            tableMapArray = new ArrayList();
            // Any table type not handled below leaves the mapping list empty.
            if (tabletype.Equals(TableType.HealthField))
            {
                tableMapArray.Add(new DataTableMapping("Table", "HealthField"));
            }
            else if (tabletype.Equals(TableType.Medicament))
            {
                tableMapArray.Add(new DataTableMapping("Table", "Medicament"));
            }
            else if (tabletype.Equals(TableType.All))
            {
                // The procedures must return Health, HealthProp, HealthField and UseOfMedicament
                // in exactly this order, because the mapping works by position.
                tableMapArray.Add(new DataTableMapping("Table", "Health"));
                tableMapArray.Add(new DataTableMapping("Table1", "HealthProp"));
                tableMapArray.Add(new DataTableMapping("Table2", "HealthField"));
                tableMapArray.Add(new DataTableMapping("Table3", "UseOfMedicament"));
            }

        }

        /// <summary>
        /// Internal use when fetching DataSet and setting result set relations.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            // Primary keys are set before the relations. Adding a relation makes the parent column
            // a unique key.
            SetPrimaryKeyConstraint(DataSetToUse, "Health", "HealthID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "HealthProp", "HealthPropID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "HealthField", "HealthFieldID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "UseOfMedicament", "UseOfMedicamentID", true, -1, -1);

            DataRelation relHealthHealthProp = new DataRelation("HealthToHealthProp",
                DataSetToUse.Tables["Health"].Columns["HealthID"],
                DataSetToUse.Tables["HealthProp"].Columns["Health_ID"]);

            DataRelation relHealthFieldHealthProp = new DataRelation("HealthFieldToHealthProp",
                DataSetToUse.Tables["HealthField"].Columns["HealthFieldID"],
                DataSetToUse.Tables["HealthProp"].Columns["HealthField_ID"]);

            DataRelation relHealthHealthUseOfMedicament = new DataRelation("HealthToUseOfMedicament",
                DataSetToUse.Tables["Health"].Columns["HealthID"],
                DataSetToUse.Tables["UseOfMedicament"].Columns["Health_ID"]);

            // Relations need all four tables to be present. A procedure that returns fewer result
            // sets makes the table lookups above return null.
            DataSetToUse.Relations.Add(relHealthHealthUseOfMedicament);
            DataSetToUse.Relations.Add(relHealthHealthProp);
            DataSetToUse.Relations.Add(relHealthFieldHealthProp);

            // With constraints on, any HealthProp or UseOfMedicament row whose parent is not in
            // the result makes this step throw.
            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Internal use when setting stored procedure input parameters for fetch operation.
        /// </summary>
        /// <param name="val">Value of parameter</param>
        /// <param name="pt">Parameter type enum, PatientID and HealthID are valid enum constants.</param>
        public virtual void SetSelectParams(int val, ParameterType pt)
        {
            // Each call replaces the earlier parameter list. Any ParameterType other than
            // PatientID or HealthID leaves the list empty.
            selectParamsArrList = new ArrayList();
            if (pt.Equals(ParameterType.PatientID))
            {
                selectParamsArrList.Add(new SqlParameter("@PatientID", val));
            }
            else if (pt.Equals(ParameterType.HealthID))
            {
                selectParamsArrList.Add(new SqlParameter("@HealthID", val));
            }


        }

        public virtual DataSet GetUnsignedHealthToday(int patientID)
        {
            DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            // Unsigned means that both SignEmployee_ID and SignDate are null. "Today" is the
            // database server's date, not the client's.
            SelectString = "SELECT * FROM Health WHERE Patient_ID = " + patientID.ToString() +
                " AND SignEmployee_ID is null AND SignDate is null AND CAST(RegDate as Date) = Cast(GetDate() as Date) \n";

            // The subquery repeats the same filter, so the HealthProp rows belong only to the
            // registrations returned in the first table.
            SelectString += "SELECT * FROM HealthProp WHERE Health_ID in(SELECT HealthID FROM Health WHERE Patient_ID = " + patientID.ToString() +
                " AND SignEmployee_ID is null AND SignDate is null AND CAST(RegDate as Date) = Cast(GetDate() as Date)) ";

            CmdType = CommandType.Text;
            this.tableMapArray.Add(new DataTableMapping("Table", "Health"));
            this.tableMapArray.Add(new DataTableMapping("Table1", "HealthProp"));

            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Count the occurrences of a specific HealthFieldType for a specific health posting
        /// </summary>
        /// <param name="HealthID"></param>
        /// <param name="healthFieldType"></param>
        /// <returns></returns>
        public int CountHealthFieldType(int HealthID, short healthFieldType)
        {
            string sqlStmt = " SELECT     COUNT(*) ";
            sqlStmt += " FROM   HealthProp LEFT OUTER JOIN ";
            sqlStmt += " HealthField ON HealthProp.HealthField_ID = HealthField.HealthFieldID ";
            sqlStmt += " WHERE HealthProp.Health_ID = " + HealthID.ToString() + " AND HealthField.HealthFieldType = " + healthFieldType.ToString();
            // The left join combined with the filter on HealthFieldType counts only properties
            // whose field exists and has that type.
            return (int)ExecuteSQLScalar(sqlStmt);
      
        }

        /// <summary>
        /// The result is the raw PropNB text, converted with Convert.ToString.
        /// </summary>
        public string GetLatestHdCave(int patientActorID)
        {
            string sql = @"SELECT PropNB FROM HealthProp WHERE PropCode = 1005 AND Health_ID = 
                         (SELECT TOP 1 HealthID FROM Health WHERE Patient_ID = @PatientActorID AND Invalid = 0 ORDER BY RegDate DESC)";
            
            List<SqlParameter> pool = new List<SqlParameter>() { new SqlParameter("@PatientActorID", patientActorID) };
            System.Data.DataSet result = DatabaseFactory.ExecuteDataSet(sql, null, pool);

            // An empty string stands for no valid registration or no property with code 1005 on
            // it; callers cannot tell these cases apart.
            if (result == null || result.Tables.Count == 0 || result.Tables[0].Rows.Count == 0)
                return "";

            return Convert.ToString(result.Tables[0].Rows[0]["PropNB"]);
        }

        /// <summary>
        /// Secondary patient nummers related to specified health registration. 
        /// </summary>
        /// <param name="healthIDs">Function return empty list if this param is null or the count is less than 1.</param>
        /// <returns>Datatable with secondary patient numbers</returns>
        public System.Data.DataTable GetSecondaryPatientNumbers(List<int> healthIDs)
        {
            System.Data.DataTable items = new System.Data.DataTable();

            // Returns an empty table with no columns, so callers must not expect HealthID or
            // PatientNumber columns in that case.
            if (healthIDs == null || healthIDs.Count == 0)
                return items;


            List<SqlParameter> paramList = new List<SqlParameter>();

            List<string> paramStrings = new List<string>();

            // For IDs [12, 40] this builds the names @HealthID0 and @HealthID1, and the IN list
            // becomes "@HealthID0,@HealthID1".
            for (int i = 0; i < healthIDs.Count; i++)
            {
                string paramName = "@HealthID" + i.ToString();

                paramStrings.Add(paramName);
                paramList.Add(new SqlParameter(paramName, healthIDs[i]));
            }

            // One parameter per ID keeps the statement parameterised for any list length. Rows
            // come sorted by HealthID and then MergeID, so a registration merged more than once
            // gives several rows in merge order.
            System.Data.DataSet ds = DatabaseFactory.ExecuteDataSet($@"
SELECT pmr.RecordID AS HealthID, pm.PatientNumber
FROM PatientMergeRow pmr
JOIN PatientMerge pm ON pm.MergeID = pmr.MergeID
WHERE pmr.TableName = 'Health' AND pmr.RecordID IN ({String.Join(",", paramStrings)})
ORDER BY pmr.RecordID, pm.MergeID", null, paramList);


            // If nothing comes back, the empty table created above is returned instead of null.
            if (ds != null && ds.Tables.Count > 0)
                items = ds.Tables[0];

            return items;
        }
    }
}
