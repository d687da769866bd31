/*
 * Applies numbered database changes, one public UpdateNNNN method per step, each tagged with an
 * OpusDB attribute whose first and third arguments repeat the number in its name. Most steps call
 * helpers on DM to create or delete stored procedures, views, tables, columns, indexes,
 * constraints and functions, or call UpdatePreDefValue to write predefined rows into tables looked
 * up by name in DM.DB.PreDefinedDataTables. A few steps send raw SQL through MSSQLDM.ExecuteSQL.
 * Many steps first ask ObjectExist and skip work already done, while others create or delete with
 * no such check. Update2088 and Update2099 test the same condition, the OMR bit of
 * ObjDataDBVersion.CurrentBuild together with a row count from a Business query, and act on
 * opposite outcomes of it.
 */
using System;
using System.Collections;
using System.Data.SqlTypes;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined row 18 of PermissionEntityGroup, then PermissionEntity rows 171 to
        /// 177, passing true to UpdatePreDefValue each time.
        /// </summary>
        [OpusDB(2081, OpusAppVer.Opus71, 2081, OPUS.Main.OpusBuild.General)]
        public void Update2081()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntityGroup"], 18, true);
            // The array holds seven IDs, and the PermissionEntity table is looked up again by name
            // on every pass of the loop.
            foreach (int entityID in new int[7]
      {
        171,
        172,
        173,
        174,
        175,
        176,
        177
      })
                this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], entityID, true);
        }

        /// <summary>
        /// The body is empty, so running this step changes nothing in the database.
        /// </summary>
        [OpusDB(2082, OpusAppVer.Opus71, 2082, OPUS.Main.OpusBuild.General)]
        public void Update2082()
        {
        }

        /// <summary>
        /// Adds SMSReply.Employee_ID only when ObjectExist reports the column as absent.
        /// </summary>
        [OpusDB(2083, OpusAppVer.Opus71, 2083, OPUS.Main.OpusBuild.General)]
        public void Update2083()
        {
            // Early return when the column exists; because CreateField is the last step, this has
            // the same effect as an if around it. Any step added below would be skipped on
            // databases that already have the column.
            if (this.DM.ObjectExist(ObjectType.Column, "SMSReply", "Employee_ID"))
                return;
            this.DM.CreateField("SMSReply", "Employee_ID");
        }

        /// <summary>
        /// Writes PermissionEntity row 178, adds a guarded column, then builds a view and two
        /// procedures. Update2088 later either removes row 178 again or writes it once more,
        /// depending on the OMR condition.
        /// </summary>
        [OpusDB(2084, OpusAppVer.Opus71, 2084, OPUS.Main.OpusBuild.General)]
        public void Update2084()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 178, true);
            if (!this.DM.ObjectExist(ObjectType.Column, "BusinessActor", "UseCompanySpecificReportTexts"))
                this.DM.CreateField("BusinessActor", "UseCompanySpecificReportTexts");
            // The view and both procedures have no ObjectExist check, unlike the column above, so
            // they are requested on every run of this step.
            this.DM.CreateView("Business");
            this.DM.CreateSP("UpdateBusiness");
            this.DM.CreateSP("InsertBusiness");
        }

        /// <summary>
        /// Writes a single predefined Setting row, ID 311.
        /// </summary>
        [OpusDB(2085, OpusAppVer.Opus71, 2085, OPUS.Main.OpusBuild.General)]
        public void Update2085() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 311, true);

        /// <summary>
        /// Writes a single predefined PermissionEntity row, ID 179.
        /// </summary>
        [OpusDB(2086, OpusAppVer.Opus71, 2086, OPUS.Main.OpusBuild.General)]
        public void Update2086() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 179, true);

        /// <summary>
        /// Requests SelectBookingModelList with no existence check; Update2120 requests the same
        /// procedure again.
        /// </summary>
        [OpusDB(2087, OpusAppVer.Opus71, 2087, OPUS.Main.OpusBuild.General)]
        public void Update2087() => this.DM.CreateSP("SelectBookingModelList");

        /// <summary>
        /// Either removes PermissionEntity 178 and every Permission row using it, or writes row
        /// 178, depending on the build and on the Business query below.
        /// </summary>
        [OpusDB(2088, OpusAppVer.Opus71, 2088, OPUS.Main.OpusBuild.General)]
        public void Update2088()
        {
            // Only the number of rows returned is used, never their contents, so SELECT * serves
            // purely as an existence test.
            string strSQL = "SELECT *" + "\n" + "FROM Business" + "\n" + "WHERE BusinessLicenseID = 368499" + "\n" + "    AND ActiveLicense = 1" + "\n";
            ArrayList arrayList = this.MSSQLDM.ExecuteSQLReader(strSQL);
            // The delete branch needs both the OMR bit set in CurrentBuild and at least one
            // matching row. For example, with the OMR bit set but zero rows returned, Count > 0 is
            // false and the else branch writes row 178.
            if ((this.ObjDataDBVersion.CurrentBuild & OpusBuild.OMR) != 0 && arrayList.Count > 0)
            {
                // Permission rows that refer to entity 178 are deleted before DeletePreDefValue
                // removes the entity, so no Permission row still carries that ID afterwards.
                this.MSSQLDM.ExecuteSQL("DELETE FROM Permission WHERE PermissionEntity_ID = 178");
                this.DM.DeletePreDefValue("PermissionEntity", 178);
            }
            else
                this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 178, true);
        }

        /// <summary>
        /// Deletes the DBConvert table and four stored procedures, each only if ObjectExist finds
        /// it; for tables and procedures the object name is passed as both the second and third
        /// argument.
        /// </summary>
        [OpusDB(2089, OpusAppVer.Opus71, 2089, OPUS.Main.OpusBuild.General)]
        public void Update2089()
        {
            if (this.DM.ObjectExist(ObjectType.Table, "DBConvert", "DBConvert"))
                this.DM.DeleteTable("DBConvert");
            if (this.DM.ObjectExist(ObjectType.StoredProcedure, "SelectResourceList", "SelectResourceList"))
                this.DM.DeleteSP("SelectResourceList");
            if (this.DM.ObjectExist(ObjectType.StoredProcedure, "SelectBookingDynamicByID", "SelectBookingDynamicByID"))
                this.DM.DeleteSP("SelectBookingDynamicByID");
            if (this.DM.ObjectExist(ObjectType.StoredProcedure, "InsertMaterialItem", "InsertMaterialItem"))
                this.DM.DeleteSP("InsertMaterialItem");
            // The last check is written as an early return, which is equivalent only because
            // DeleteSP is the final step.
            if (!this.DM.ObjectExist(ObjectType.StoredProcedure, "SelectPlannerNoteList", "SelectPlannerNoteList"))
                return;
            this.DM.DeleteSP("SelectPlannerNoteList");
        }

        /// <summary>
        /// Requests four stored procedures for patients and employees, with no existence checks.
        /// </summary>
        [OpusDB(2090, OpusAppVer.Opus71, 2090, OPUS.Main.OpusBuild.General)]
        public void Update2090()
        {
            this.DM.CreateSP("InsertPatientSe");
            this.DM.CreateSP("UpdatePatientSe");
            this.DM.CreateSP("InsertEmployee");
            this.DM.CreateSP("UpdateEmployee");
        }

        /// <summary>
        /// Requests SelectBookingModelDynamic with no existence check; Update2120 requests it
        /// again.
        /// </summary>
        [OpusDB(2091, OpusAppVer.Opus71, 2091, OPUS.Main.OpusBuild.General)]
        public void Update2091() => this.DM.CreateSP("SelectBookingModelDynamic");

        /// <summary>
        /// Writes PermissionEntity rows 180, 181, 182 and 183, the same loop pattern as Update2081.
        /// </summary>
        [OpusDB(2092, OpusAppVer.Opus71, 2092, OPUS.Main.OpusBuild.General)]
        public void Update2092()
        {
            foreach (int entityID in new int[4]
      {
        180,
        181,
        182,
        183
      })
                this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], entityID, true);
        }

        /// <summary>
        /// Requests the SelectNewOPUSID procedure with no existence check.
        /// </summary>
        [OpusDB(2093, OpusAppVer.Opus71, 2093, OPUS.Main.OpusBuild.General)]
        public void Update2093() => this.DM.CreateSP("SelectNewOPUSID");

        /// <summary>
        /// Adds three CustomerHistory columns, each only when missing, so a database that already
        /// has some of them gets just the rest.
        /// </summary>
        [OpusDB(2094, OpusAppVer.Opus71, 2094, OPUS.Main.OpusBuild.General)]
        public void Update2094()
        {
            if (!this.DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RespEmployee_ID"))
                this.DM.CreateField("CustomerHistory", "RespEmployee_ID");
            if (!this.DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RespBusiness_ID"))
                this.DM.CreateField("CustomerHistory", "RespBusiness_ID");
            // This early return can only skip the CompanyName column, because nothing follows it;
            // a step appended after it would not run when CompanyName exists.
            if (this.DM.ObjectExist(ObjectType.Column, "CustomerHistory", "CompanyName"))
                return;
            this.DM.CreateField("CustomerHistory", "CompanyName");
        }

        /// <summary>
        /// Requests SearchFreeWorkPeriods, then replaces single-column indexes on Period and
        /// WorkPeriod with one composite index per table, adding another composite index on
        /// BookingObject.
        /// </summary>
        [OpusDB(2095, OpusAppVer.Opus71, 2095, OPUS.Main.OpusBuild.General)]
        public void Update2095()
        {
            this.DM.CreateSP("SearchFreeWorkPeriods");
            if (!this.DM.ObjectExist(ObjectType.Index, "BookingObject", "IX_BookingObject_ResourceID_Status_Start_BookingID_End"))
                this.DM.CreateIndex("BookingObject", "IX_BookingObject_ResourceID_Status_Start_BookingID_End");
            // On Period, the three single-column indexes are dropped first and the composite one
            // is created afterwards, each step guarded by ObjectExist.
            if (this.DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_Employee_ID"))
                this.DM.DeleteIndex("Period", "IX_TablePeriod_Employee_ID");
            if (this.DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_PeriodStart"))
                this.DM.DeleteIndex("Period", "IX_TablePeriod_PeriodStart");
            if (this.DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_PeriodEnd"))
                this.DM.DeleteIndex("Period", "IX_TablePeriod_PeriodEnd");
            if (!this.DM.ObjectExist(ObjectType.Index, "Period", "IX_Period_EmployeeID_PeriodStart_PeriodEnd_PeriodID_BookingID"))
                this.DM.CreateIndex("Period", "IX_Period_EmployeeID_PeriodStart_PeriodEnd_PeriodID_BookingID");
            // On WorkPeriod, four single-column indexes are dropped before the composite index is
            // considered.
            if (this.DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Employee_ID"))
                this.DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_Employee_ID");
            if (this.DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Resource_ID"))
                this.DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_Resource_ID");
            if (this.DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_PeriodStart"))
                this.DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_PeriodStart");
            if (this.DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_PeriodEnd"))
                this.DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_PeriodEnd");
            // Early return when the composite index exists; since creating it is the last step, no
            // other work is skipped.
            if (this.DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_EmployeeID_PeriodStart_ResourceID_WorkPeriodID_PeriodEnd_Status_BusinessID"))
                return;
            this.DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_EmployeeID_PeriodStart_ResourceID_WorkPeriodID_PeriodEnd_Status_BusinessID");
        }

        /// <summary>
        /// Writes a single predefined PermissionEntity row, ID 185.
        /// </summary>
        [OpusDB(2096, OpusAppVer.Opus71, 2096, OPUS.Main.OpusBuild.General)]
        public void Update2096() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 185, true);

        /// <summary>
        /// Deletes four procedures and requests two others. Unlike Update2089, none of the DeleteSP
        /// calls here is preceded by an ObjectExist check.
        /// </summary>
        [OpusDB(2097, OpusAppVer.Opus71, 2097, OPUS.Main.OpusBuild.General)]
        public void Update2097()
        {
            this.DM.DeleteSP("SelectNoOfBookings");
            this.DM.DeleteSP("SelectAppointmentEmptyBlockList2");
            this.DM.CreateSP("SelectHealthFullByPatientID");
            this.DM.DeleteSP("SelectEmptyBlock");
            this.DM.DeleteSP("SelectEmptyResource");
            this.DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// Builds a Supply from the login's DBCulture, copies MSSQLDM.LoginInfo into it and runs
        /// SpecialFunctionUpdateSocialInsurance with the AskUser option. Update2130 and Update2151
        /// make the same call.
        /// </summary>
        [OpusDB(2098, OpusAppVer.Opus71, 2098, OPUS.Main.OpusBuild.General)]
        public void Update2098() => new Supply(this.MSSQLDM.LoginInfo.DBCulture)
        {
            LoginInfo = this.MSSQLDM.LoginInfo
        }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AskUser);

        /// <summary>
        /// Resets and deduplicates rptTekster, but only when Update2088's delete condition does not
        /// hold.
        /// </summary>
        [OpusDB(2099, OpusAppVer.Opus71, 2099, OPUS.Main.OpusBuild.General)]
        public void Update2099()
        {
            string strSQL1 = "SELECT *" + "\n" + "FROM Business" + "\n" + "WHERE BusinessLicenseID = 368499" + "\n" + "    AND ActiveLicense = 1" + "\n";
            ArrayList arrayList = this.MSSQLDM.ExecuteSQLReader(strSQL1);
            // This condition is the negation of the test in Update2088: it holds when the OMR bit
            // is clear or the query returns no rows. With the OMR bit clear and three matching
            // rows, the first operand is already true and the block runs.
            if ((this.ObjDataDBVersion.CurrentBuild & OpusBuild.OMR) == 0 || arrayList.Count <= 0)
            {
                // No WHERE clause, so every rptTekster row gets RID 0. This must run before the
                // delete, which only looks at rows whose RID is 0.
                string strSQL2 = "UPDATE rptTekster" + "\n" + "SET    RID = 0" + "\n";
                this.MSSQLDM.ExecuteSQL(strSQL2);
                // Groups RID 0 rows by Type, keeps each group's lowest ID and deletes the rest.
                // For example, Type rows with IDs 5, 9 and 12 give RidRowCount 3 and MinId 5, so 9
                // and 12 are deleted. A Type with one row fails HAVING COUNT > 1, its join side is
                // null, the WHERE test fails and the row stays.
                string strSQL3 = "" + "DELETE FROM rptTekster " + "\n" + "WHERE  ID IN (SELECT ID " + "\n" + "              FROM   rptTekster AS reportTexts " + "\n" + "                     FULL JOIN (SELECT RID, " + "\n" + "                                       type, " + "\n" + "                                       COUNT(RID) AS RidRowCount, " + "\n" + "                                       MIN(ID)    AS MinId " + "\n" + "                                FROM   rptTekster " + "\n" + "                                GROUP  BY RID, " + "\n" + "                                          type " + "\n" + "                                HAVING RID = 0 " + "\n" + "                                       AND COUNT(RID) > 1) AS reportTexts2 " + "\n" + "                            ON ( reportTexts.RID = reportTexts2.RID " + "\n" + "                                 AND reportTexts.Type = reportTexts2.Type ) " + "\n" + "              WHERE  reportTexts2.RidRowCount > 1 " + "\n" + "                     AND ID <> MinId) ";
                this.MSSQLDM.ExecuteSQL(strSQL3);
            }
        }

        /// <summary>
        /// The body is empty, so running this step changes nothing in the database.
        /// </summary>
        [OpusDB(2100, OpusAppVer.Opus71, 2100, OPUS.Main.OpusBuild.General)]
        public void Update2100()
        {
        }

        /// <summary>
        /// Writes 63 predefined Setting rows.
        /// </summary>
        [OpusDB(2101, OpusAppVer.Opus71, 2101, OPUS.Main.OpusBuild.General)]
        public void Update2101()
        {
            // Both bounds are inclusive, so the loop covers IDs 312 up to and including 374.
            for (int preDefVal = 312; preDefVal <= 374; ++preDefVal)
                this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], preDefVal, true);
        }

        /// <summary>
        /// Requests the PivotEconomy view with no existence check.
        /// </summary>
        [OpusDB(2102, OpusAppVer.Opus71, 2102, OPUS.Main.OpusBuild.General)]
        public void Update2102() => this.DM.CreateView("PivotEconomy");

        [OpusDB(2103, OpusAppVer.Opus71, 2103, OPUS.Main.OpusBuild.General)]
        public void Update2103()
        {
        }

        /// <summary>
        /// Adds BusinessActor.KI_Converted only when the column is missing.
        /// </summary>
        [OpusDB(2104, OpusAppVer.Opus71, 2104, OPUS.Main.OpusBuild.General)]
        public void Update2104()
        {
            if (this.DM.ObjectExist(ObjectType.Column, "BusinessActor", "KI_Converted"))
                return;
            this.DM.CreateField("BusinessActor", "KI_Converted");
        }

        [OpusDB(2105, OpusAppVer.Opus71, 2105, OPUS.Main.OpusBuild.General)]
        public void Update2105()
        {
        }

        /// <summary>
        /// Changes DefaultValue on Setting rows 348 and 349 with direct SQL. Both IDs lie in the
        /// 312 to 374 range that Update2101 writes through UpdatePreDefValue.
        /// </summary>
        [OpusDB(2106, OpusAppVer.Opus71, 2106, OPUS.Main.OpusBuild.General)]
        public void Update2106()
        {
            this.MSSQLDM.ExecuteSQL("update Setting set DefaultValue = 4 where SettingID = 348");
            this.MSSQLDM.ExecuteSQL("update Setting set DefaultValue = 1 where SettingID = 349");
        }

        /// <summary>
        /// Sets four SMS-related columns to opVarchar with a length of 30, with the length passed
        /// as a short.
        /// </summary>
        [OpusDB(2107, OpusAppVer.Opus71, 2107, OPUS.Main.OpusBuild.General)]
        public void Update2107()
        {
            this.DM.UpdateField("SMS", "Receiver", FieldType.opVarchar, (short)30);
            this.DM.UpdateField("SMS", "Sender", FieldType.opVarchar, (short)30);
            this.DM.UpdateField("SMSReply", "Mobile", FieldType.opVarchar, (short)30);
            this.DM.UpdateField("SMSText", "Sender", FieldType.opVarchar, (short)30);
        }

        /// <summary>
        /// Writes a single predefined Setting row, ID 298.
        /// </summary>
        [OpusDB(2108, OpusAppVer.Opus71, 2108, OPUS.Main.OpusBuild.General)]
        public void Update2108() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 298, true);

        /// <summary>
        /// Writes PermissionEntity rows 186 and 187, one call each.
        /// </summary>
        [OpusDB(2118, OpusAppVer.Opus71, 2118, OPUS.Main.OpusBuild.General)]
        public void Update2118()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 186, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 187, true);
        }

        /// <summary>
        /// Builds one UPDATE for a single Treatment row, matched by its TreatmentGUID and two
        /// insurance GUIDs.
        /// </summary>
        [OpusDB(2119, OpusAppVer.Opus71, 2119, OPUS.Main.OpusBuild.General)]
        public void Update2119()
        {
            StringBuilder strSQL = new StringBuilder();
            strSQL.Append("UPDATE Treatment \n");
            strSQL.Append("SET    DiagnosisCode = 5031 \n");
            strSQL.Append("WHERE  TreatmentGUID = '85001889-468F-4D60-B858-9DD35B7401AF' \n");
            strSQL.Append("       AND Insurance2_GUID = '58AF6815-BA0F-48F1-9675-5FD1DB29F9A0' \n");
            strSQL.Append("       AND Insurance3_GUID = '21219BA2-3F34-4E4D-A6C5-81D12E73234C' \n");
            // Requiring DiagnosisCode = 5011 means a second run matches no rows, because the first
            // run already set the code to 5031.
            strSQL.Append("       AND DiagnosisCode = 5011 ");
            this.MSSQLDM.ExecuteSQL(strSQL.ToString());
        }

        /// <summary>
        /// Reshapes the booking model and preblock model tables, adds four list tables, rebuilds a
        /// view and five procedures, and writes Setting rows 375 to 377.
        /// </summary>
        [OpusDB(2120, OpusAppVer.Opus71, 2120, OPUS.Main.OpusBuild.General)]
        public void Update2120()
        {
            // The foreign key is deleted before its column, since SQL Server refuses to drop a
            // column that a constraint still depends on.
            if (this.DM.ObjectExist(ObjectType.Column, "PreblockModel", "Business_ID"))
            {
                this.DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_Business_ID");
                this.DM.DeleteField("PreblockModel", "Business_ID");
            }
            if (this.DM.ObjectExist(ObjectType.Column, "PreblockModel", "User_ID"))
            {
                this.DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_User_ID");
                this.DM.DeleteField("PreblockModel", "User_ID");
            }
            // For BookingModelObject only DeleteForeignKey and DeleteIndex run; there is no
            // DeleteField call, so the User_ID column remains.
            if (this.DM.ObjectExist(ObjectType.Column, "BookingModelObject", "User_ID"))
            {
                this.DM.DeleteForeignKey("BookingModelObject", "FK_BookingModelObject_User_ID");
                this.DM.DeleteIndex("BookingModelObject", "User_ID");
            }
            // Each of the four tables is created only when ObjectExist does not find it.
            if (!this.DM.ObjectExist(ObjectType.Table, "BookingModelList", "BookingModelList"))
                this.DM.CreateTable("BookingModelList");
            if (!this.DM.ObjectExist(ObjectType.Table, "lnkBookingModelList", "lnkBookingModelList"))
                this.DM.CreateTable("lnkBookingModelList");
            if (!this.DM.ObjectExist(ObjectType.Table, "PreblockModelList", "PreblockModelList"))
                this.DM.CreateTable("PreblockModelList");
            if (!this.DM.ObjectExist(ObjectType.Table, "lnkPreblockModelList", "lnkPreblockModelList"))
                this.DM.CreateTable("lnkPreblockModelList");
            // The view and procedures are requested only after the four tables exist, with no
            // existence check. Two of these procedures were also requested by Update2087 and
            // Update2091.
            this.DM.CreateView("BookingModel");
            this.DM.CreateSP("SelectPreblockModelDynamic");
            this.DM.CreateSP("InsertBookingModel");
            this.DM.CreateSP("UpdateBookingModel");
            this.DM.CreateSP("SelectBookingModelList");
            this.DM.CreateSP("SelectBookingModelDynamic");
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 375, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 376, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 377, true);
        }

        [OpusDB(2121, OpusAppVer.Opus71, 2121, OPUS.Main.OpusBuild.General)]
        public void Update2121()
        {
        }

        /// <summary>
        /// Adds Application.DatabaseId only when the column is missing.
        /// </summary>
        [OpusDB(2122, OpusAppVer.Opus71, 2122, OPUS.Main.OpusBuild.General)]
        public void Update2122()
        {
            if (this.DM.ObjectExist(ObjectType.Column, "Application", "DatabaseId"))
                return;
            this.DM.CreateField("Application", "DatabaseId");
        }

        /// <summary>
        /// Creates InternetBookingPatientRegistration only when the table is not already present.
        /// </summary>
        [OpusDB(2123, OpusAppVer.Opus71, 2123, OPUS.Main.OpusBuild.General)]
        public void Update2123()
        {
            if (this.DM.ObjectExist(ObjectType.Table, "InternetBookingPatientRegistration", "InternetBookingPatientRegistration"))
                return;
            this.DM.CreateTable("InternetBookingPatientRegistration");
        }

        [OpusDB(2124, OpusAppVer.Opus71, 2124, OPUS.Main.OpusBuild.General)]
        public void Update2124()
        {
        }

        [OpusDB(2125, OpusAppVer.Opus71, 2125, OPUS.Main.OpusBuild.General)]
        public void Update2125()
        {
        }

        /// <summary>
        /// Unlike the other table steps, existing Deviation tables are not kept: any that exist are
        /// deleted and all three are then created again.
        /// </summary>
        [OpusDB(2126, OpusAppVer.Opus71, 2126, OPUS.Main.OpusBuild.General)]
        public void Update2126()
        {
            // Tables are deleted in the order DeviationProp, Deviation, DeviationExport and
            // created in the reverse order, so the create sequence mirrors the delete sequence.
            if (this.DM.ObjectExist(ObjectType.Table, "DeviationProp", "DeviationProp"))
                this.DM.DeleteTable("DeviationProp");
            if (this.DM.ObjectExist(ObjectType.Table, "Deviation", "Deviation"))
                this.DM.DeleteTable("Deviation");
            if (this.DM.ObjectExist(ObjectType.Table, "DeviationExport", "DeviationExport"))
                this.DM.DeleteTable("DeviationExport");
            this.DM.CreateTable("DeviationExport");
            this.DM.CreateTable("Deviation");
            this.DM.CreateTable("DeviationProp");
        }

        /// <summary>
        /// Requests SearchFreeWorkPeriodsBELSAVEL; Update2148, Update2149 and Update2153 make the
        /// identical call.
        /// </summary>
        [OpusDB(2127, OpusAppVer.Opus71, 2127, OPUS.Main.OpusBuild.General)]
        public void Update2127() => this.DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");

        /// <summary>
        /// Removes the CHK_MainActor_CreationType check constraint only when ObjectExist finds it.
        /// </summary>
        [OpusDB(2128, OpusAppVer.Opus71, 2128, OPUS.Main.OpusBuild.General)]
        public void Update2128()
        {
            if (!this.DM.ObjectExist(ObjectType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType"))
                return;
            this.DM.DeleteConstraint(ConstraintType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType");
        }

        /// <summary>
        /// Writes a single predefined PermissionEntity row, ID 188.
        /// </summary>
        [OpusDB(2129, OpusAppVer.Opus71, 2129, OPUS.Main.OpusBuild.General)]
        public void Update2129() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 188, true);

        /// <summary>
        /// Repeats the social insurance special function from Update2098 on a fresh Supply.
        /// </summary>
        [OpusDB(2130, OpusAppVer.Opus71, 2130, OPUS.Main.OpusBuild.General)]
        public void Update2130() => new Supply(this.MSSQLDM.LoginInfo.DBCulture)
        {
            LoginInfo = this.MSSQLDM.LoginInfo
        }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AskUser);

        /// <summary>
        /// Adds three indexes, on SeStatisticalVisit, SeStatisticalVisitTreatments and Journal,
        /// each only when missing.
        /// </summary>
        [OpusDB(2131, OpusAppVer.Opus71, 2131, OPUS.Main.OpusBuild.General)]
        public void Update2131()
        {
            if (!this.DM.ObjectExist(ObjectType.Index, "SeStatisticalVisit", "IX_SeStatisticalVisit_PatientActor_ID"))
                this.DM.CreateIndex("SeStatisticalVisit", "IX_SeStatisticalVisit_PatientActor_ID");
            if (!this.DM.ObjectExist(ObjectType.Index, "SeStatisticalVisitTreatments", "IX_SeStatisticalVisitTreatments_SeStatisticalVisitID_RecordID"))
                this.DM.CreateIndex("SeStatisticalVisitTreatments", "IX_SeStatisticalVisitTreatments_SeStatisticalVisitID_RecordID");
            // The final index check uses an early return, which is equivalent to an if only
            // because nothing follows it.
            if (this.DM.ObjectExist(ObjectType.Index, "Journal", "IX_Journal_AnBetID"))
                return;
            this.DM.CreateIndex("Journal", "IX_Journal_AnBetID");
        }

        /// <summary>
        /// Runs the planned-completed special function on a fresh Supply, then rewrites the
        /// Description of Price rows whose PriceCode is 'p108'.
        /// </summary>
        [OpusDB(2132, OpusAppVer.Opus71, 2132, OPUS.Main.OpusBuild.General)]
        public void Update2132()
        {
            new Supply(this.MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = this.MSSQLDM.LoginInfo
            }.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.AskUser);
            this.MSSQLDM.ExecuteSQL("UPDATE Price SET Description = 'Utredning inklusive undersökning, utförd av tandläkare' WHERE PriceCode = 'p108'");
        }

        /// <summary>
        /// Adds BehandlingsGruppe.Priority only when the column is missing.
        /// </summary>
        [OpusDB(2133, OpusAppVer.Opus71, 2133, OPUS.Main.OpusBuild.General)]
        public void Update2133()
        {
            if (this.DM.ObjectExist(ObjectType.Column, "BehandlingsGruppe", "Priority"))
                return;
            this.DM.CreateField("BehandlingsGruppe", "Priority");
        }

        /// <summary>
        /// Requests the GetRegSettingGroup procedure with no existence check.
        /// </summary>
        [OpusDB(2134, OpusAppVer.Opus71, 2134, OPUS.Main.OpusBuild.General)]
        public void Update2134() => this.DM.CreateSP("GetRegSettingGroup");

        /// <summary>
        /// Writes Setting row 367 again, an ID already covered by the loop in Update2101.
        /// </summary>
        [OpusDB(2135, OpusAppVer.Opus71, 2135, OPUS.Main.OpusBuild.General)]
        public void Update2135() => this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 367, true);

        /// <summary>
        /// Adds User.IsOnlineBooking when missing, then drops and recreates two check constraints
        /// around building a function and a procedure.
        /// </summary>
        [OpusDB(2145, OpusAppVer.Opus71, 2145, OPUS.Main.OpusBuild.General)]
        public void Update2145()
        {
            if (!this.DM.ObjectExist(ObjectType.Column, "User", "IsOnlineBooking"))
                this.DM.CreateField("User", "IsOnlineBooking");
            // Both constraints are dropped if present before CreateFunction and CreateSP run, and
            // recreated only at the end, so the new column and the CanUserJoinGroup function exist
            // by the time the constraints are created.
            if (this.DM.ObjectExist(ObjectType.CheckConstraint, "User", "CK_OnlineUserShouldNotHaveLogin"))
                this.DM.DeleteConstraint(ConstraintType.CheckConstraint, "User", "CK_OnlineUserShouldNotHaveLogin");
            if (this.DM.ObjectExist(ObjectType.CheckConstraint, "lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup"))
                this.DM.DeleteConstraint(ConstraintType.CheckConstraint, "lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup");
            this.DM.CreateFunction("CanUserJoinGroup");
            this.DM.CreateSP("SelectUserList");
            this.DM.CreateCheckConstraint("User", "CK_OnlineUserShouldNotHaveLogin");
            this.DM.CreateCheckConstraint("lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup");
        }

        [OpusDB(2146, OpusAppVer.Opus71, 2146, OPUS.Main.OpusBuild.General)]
        public void Update2146()
        {
        }

        /// <summary>
        /// Changes the Regdate column type to DATETIME through direct SQL instead of UpdateField.
        /// </summary>
        [OpusDB(2147, OpusAppVer.Opus71, 2147, OPUS.Main.OpusBuild.General)]
        public void Update2147() => this.MSSQLDM.ExecuteSQL("ALTER TABLE CustomerHistory ALTER COLUMN Regdate DATETIME ");

        [OpusDB(2148, OpusAppVer.Opus71, 2148, OPUS.Main.OpusBuild.General)]
        public void Update2148() => this.DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");

        [OpusDB(2149, OpusAppVer.Opus71, 2149, OPUS.Main.OpusBuild.General)]
        public void Update2149() => this.DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");

        /// <summary>
        /// Unlike most column steps, which skip an existing column, this one calls UpdateField when
        /// StbValidTo exists and CreateField otherwise, so both paths end with the column present.
        /// </summary>
        [OpusDB(2150, OpusAppVer.Opus71, 2150, OPUS.Main.OpusBuild.General)]
        public void Update2150()
        {
            if (this.DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "StbValidTo"))
                this.DM.UpdateField("SeFKPatientActor", "StbValidTo");
            else
                this.DM.CreateField("SeFKPatientActor", "StbValidTo");
            // Both SeFKPatient procedures are requested after the column step, with no existence
            // check.
            this.DM.CreateSP("UpdateSeFKPatient");
            this.DM.CreateSP("InsertSeFKPatient");
        }

        /// <summary>
        /// Same Supply call as Update2098 and Update2130.
        /// </summary>
        [OpusDB(2151, OpusAppVer.Opus71, 2151, OPUS.Main.OpusBuild.General)]
        public void Update2151() => new Supply(this.MSSQLDM.LoginInfo.DBCulture)
        {
            LoginInfo = this.MSSQLDM.LoginInfo
        }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AskUser);

        /// <summary>
        /// Builds eleven UPDATE statements on SeReferencePriceList, all limited to one
        /// PriceList_GUID: one matched by DiagnosisCode 5037 and ten by TreatmentCode (425, 541,
        /// 706, 804, 811, 826, 883, 884, 890, 901).
        /// </summary>
        [OpusDB(2152, OpusAppVer.Opus71, 2152, OPUS.Main.OpusBuild.General)]
        public void Update2152()
        {
            StringBuilder strSQL = new StringBuilder();
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidliggande tänder varav minst en inom position 5-5 när ändstdet är bräckligt.' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND DiagnosisCode = 5037");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Operation avseende käkbensfrankrade implantat, fyra eller fler implantat' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 425");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Apikalkirurgisk behandling, per operationstillfälle' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 541");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Fyllning av tre eller flera ytor på molar eller premolar' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 706");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Hängande led vid tandstdd protetik, per led' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 804");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Cementering av lossnad protetisk konstruktion, per std' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 811");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Attachments, per styck' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 826");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Reparation/ombyggnad av implantatfrankrad konstruktion med tandteknisk insats' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 883");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Reparation/ombyggnad av implantatfrankrad bro där omfattande tandteknisk insats krävs' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 884");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Implantatfrankrad krona på befintlig distans/kopplingsdel' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 890");
            strSQL.Append("UPDATE SeReferencePriceList \n");
            strSQL.Append("SET    TreatmentName = 'Tandreglering, en käke, enkel behandling hgst 1 år' \n");
            strSQL.Append("WHERE  PriceList_GUID = 'A0A114DE-D132-4E7E-B8ED-06BA00373460' \n");
            strSQL.Append("       AND TreatmentCode = 901 ");
            // All eleven statements are appended into one string and passed to a single ExecuteSQL
            // call.
            this.MSSQLDM.ExecuteSQL(strSQL.ToString());
        }

        /// <summary>
        /// Same SearchFreeWorkPeriodsBELSAVEL request as Update2127, Update2148 and Update2149.
        /// </summary>
        [OpusDB(2153, OpusAppVer.Opus71, 2153, OPUS.Main.OpusBuild.General)]
        public void Update2153() => this.DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");

        /// <summary>
        /// The body is empty, so running this step changes nothing in the database.
        /// </summary>
        [OpusDB(2154, OpusAppVer.Opus71, 2154, OPUS.Main.OpusBuild.General)]
        public void Update2154()
        {
        }
    }
}
