/*
 * Applies a numbered run of database upgrade steps. Each step is a public method tagged with an
 * OpusDB attribute that carries the step number twice and the Opus60 version. The build argument
 * is General on every step except 1231, which passes Internal. Each step works through DM, or
 * through MSSQLDM for raw SQL and some column changes. It recreates stored procedures and views,
 * adds or alters columns, drops and rebuilds indexes and constraints, refreshes predefined rows by
 * key, or runs named conversions. The steps share the database description in DM.DB: its
 * predefined tables, table definitions, start version and current build. Inside a step the calls
 * run top to bottom, and several steps rely on that order.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Security.Cryptography;
using System.Xml.Serialization;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Recreates the InsertRecord and UpdateRecord procedures as a pair. As on every step here,
        /// the attribute repeats the method's number as its first and third argument.
        /// </summary>
        [OpusDB(1153, OpusAppVer.Opus60, 1153, OPUS.Main.OpusBuild.General)]
        public void Update1153()
        {
            DM.CreateSP("InsertRecord");
            DM.CreateSP("UpdateRecord");
        }

        /// <summary>
        /// The view is created first and the price list procedure second; keep this order if the
        /// procedure reads the view.
        /// </summary>
        [OpusDB(1154, OpusAppVer.Opus60, 1154, OPUS.Main.OpusBuild.General)]
        public void Update1154()
        {
            DM.CreateView("TreatmentView");
            DM.CreateSP("SelectTreatmentSchedularPriceList");
        }

        [OpusDB(1155, OpusAppVer.Opus60, 1155, OPUS.Main.OpusBuild.General)]
        public void Update1155()
        {
            DM.CreateSP("DeleteUser");
        }

        [OpusDB(1156, OpusAppVer.Opus60, 1156, OPUS.Main.OpusBuild.General)]
        public void Update1156()
        {
            // Changes RecordText through MSSQLDM rather than DM, passing the type and the length
            // 150 directly instead of a stored field definition as step 1183 does.
            MSSQLDM.UpdateField("InvoicePaymentRecord", "RecordText", FieldType.opVarchar, 150);
        }

        [OpusDB(1157, OpusAppVer.Opus60, 1157, OPUS.Main.OpusBuild.General)]
        public void Update1157()
        {
            // Predefined rows with keys 82 to 85 are refreshed in both ItemCode and TreatmentCode.
            // The two tables are kept in step, as in steps 1171, 1173 and 1212.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 82, true);
            // Keys run 82, 83, 84 and 85 with one call each. Every UpdatePreDefValue call in this
            // file passes true as its third argument.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 83, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 84, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 85, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 82, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 83, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 84, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 85, true);
        }

        [OpusDB(1158, OpusAppVer.Opus60, 1158, OPUS.Main.OpusBuild.General)]
        public void Update1158()
        {
            // SelectGhostBookingDynamic is recreated here and again in steps 1161, 1183, 1186,
            // 1204 and 1234. Each later step runs after this one, so the last step applied leaves
            // the definition in place.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1159, OpusAppVer.Opus60, 1159, OPUS.Main.OpusBuild.General)]
        public void Update1159()
        {
            // The booking and planner dynamic selects and SelectMainDataControlFiller are
            // recreated in one step. SelectMainDataControlFiller is recreated again in steps 1161,
            // 1169 and 1208.
            DM.CreateSP("SelectBookingDynamic");
            DM.CreateSP("SelectBookingDynamicByID");

            DM.CreateSP("SelectPlannerDynamic");

            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1160, OpusAppVer.Opus60, 1160, OPUS.Main.OpusBuild.General)]
        public void Update1160()
        {
            // Only the table and column names are passed, so the column's type and size are not
            // given by this call.
            DM.CreateField("Journal", "EcoClosedToZero");
        }

        [OpusDB(1161, OpusAppVer.Opus60, 1161, OPUS.Main.OpusBuild.General)]
        public void Update1161()
        {
            // This step brings the employee, office, recall, ghost booking and booking model
            // procedures up together, alongside SelectMainDataControlFiller again.
            DM.CreateSP("SelectMainDataControlFiller");
            DM.CreateSP("SelectEmployeeDynamicByID");
            DM.CreateSP("SelectOfficeDynamicByID");

            DM.CreateSP("SelectRecallSetupByPatientID");

            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingByID");

            DM.CreateSP("SelectBookingModelDynamicByID");
            DM.CreateSP("SelectBookingModelDynamic");
        }

        [OpusDB(1162, OpusAppVer.Opus60, 1162, OPUS.Main.OpusBuild.General)]
        public void Update1162()
        {
            // SelectEmptyWorkingHour is recreated once more in step 1209.
            DM.CreateSP("SelectEmptyWorkingHour");
        }

        [OpusDB(1163, OpusAppVer.Opus60, 1163, OPUS.Main.OpusBuild.General)]
        public void Update1163()
        {
            // The key is the HealthField enum cast to int, so the row refreshed follows the enum's
            // numeric value.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"],
                (int)HealthField.LacksAntibiotics, true);
        }

        [OpusDB(1164, OpusAppVer.Opus60, 1164, OPUS.Main.OpusBuild.General)]
        public void Update1164()
        {
            // Health.LastTreatment becomes a varchar of length 15, with the type and length given
            // explicitly to MSSQLDM.
            this.MSSQLDM.UpdateField("Health", "LastTreatment", FieldType.opVarchar, 15);
        }

        [OpusDB(1165, OpusAppVer.Opus60, 1165, OPUS.Main.OpusBuild.General)]
        public void Update1165()
        {
            // Refreshes the PermissionEntity row whose key is the integer value of
            // Entity.QueuedAppointment.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.QueuedAppointment, true);
        }

        [OpusDB(1166, OpusAppVer.Opus60, 1166, OPUS.Main.OpusBuild.General)]
        public void Update1166()
        {
            // The index covers Priority, so it is dropped before the column type changes and
            // rebuilt afterwards. Changing the type of an indexed column while the index exists
            // fails on SQL Server.
            DM.DeleteIndex("lnkPlannerResource",
                "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");
            // Priority is changed to decimal with 7 as the size argument and no further arguments;
            // step 1170 repeats the change with 4 and false added.
            DM.UpdateField("lnkPlannerResource", "Priority", FieldType.opDecimal, 7);
            DM.CreateIndex("lnkPlannerResource",
                "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");

            // The planner resource insert and update procedures are recreated last, after the
            // index has been rebuilt.
            DM.CreateSP("InsertPlannerResource");
            DM.CreateSP("UpdatePlannerResource");
        }

        [OpusDB(1167, OpusAppVer.Opus60, 1167, OPUS.Main.OpusBuild.General)]
        public void Update1167()
        {
            DM.CreateView("ClassicPasientCompanyView");
            DM.CreateView("ClassicPasientFirmView");
            DM.CreateView("ClassicPasientView");
            DM.CreateView("ClassicPasientWorkerView");
        }

        [OpusDB(1168, OpusAppVer.Opus60, 1168, OPUS.Main.OpusBuild.General)]
        public void Update1168()
        {
            // SelectNoOfBookings is recreated again in step 1183, after
            // BookingHistory.NewBooking_ID is altered.
            DM.CreateSP("SelectNoOfBookings");
        }

        [OpusDB(1169, OpusAppVer.Opus60, 1169, OPUS.Main.OpusBuild.General)]
        public void Update1169()
        {
            // This is the same procedure as in steps 1159 and 1161, and it is recreated once more
            // in step 1208.
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1170, OpusAppVer.Opus60, 1170, OPUS.Main.OpusBuild.General)]
        public void Update1170()
        {
            // Uses the same index name as step 1166, so both steps drop and rebuild the one index
            // on lnkPlannerResource.
            DM.DeleteIndex("lnkPlannerResource",
                "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");
            // This repeats the drop, alter and rebuild of step 1166, now passing a scale of 4 and
            // false for the last argument. The same order is kept so the index is never present
            // while the column is being altered.
            DM.UpdateField("lnkPlannerResource", "Priority", FieldType.opDecimal, 7, 4, false);
            // The index is rebuilt under its old name, so any later step that drops it by this
            // name finds it.
            DM.CreateIndex("lnkPlannerResource",
                "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");
        }

        [OpusDB(1171, OpusAppVer.Opus60, 1171, OPUS.Main.OpusBuild.General)]
        public void Update1171()
        {
            // Adds key 86 to both tables, continuing the run of keys 82 to 85 from step 1157.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 86, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 86, true);
        }

        [OpusDB(1172, OpusAppVer.Opus60, 1172, OPUS.Main.OpusBuild.General)]
        public void Update1172()
        {
            // Key 80 is passed as a plain number here, while the other PermissionEntity calls use
            // Entity enum values cast to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 80, true);
        }

        [OpusDB(1173, OpusAppVer.Opus60, 1173, OPUS.Main.OpusBuild.General)]
        public void Update1173()
        {
            // Keys 87 through 101 are refreshed one at a time in ascending order, fifteen calls
            // per table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 87, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 88, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 89, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 90, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 91, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 92, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 93, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 94, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 95, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 96, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 97, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 98, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 99, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 100, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 101, true);

            // The TreatmentCode block repeats exactly the ItemCode keys 87 to 101.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 87, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 88, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 89, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 90, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 91, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 92, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 93, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 94, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 95, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 96, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 97, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 98, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 99, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 100, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 101, true);
        }

        [OpusDB(1174, OpusAppVer.Opus60, 1174, OPUS.Main.OpusBuild.General)]
        public void Update1174()
        {
            // The text from the resource is quote-escaped before being formatted into the SQL
            // string. The same key, 29330, is written to both ItemCode and TreatmentCode so the
            // two lookup tables keep the same name for that code. ShortName is reset to 'n/a' in
            // every one of these updates.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE {0} set {1} = N'{2}', ShortName = N'n/a' WHERE {0}ID = {3:G}", "ItemCode", "FullName", EscapeSqlText(OPUS.General.Functions.GetRightText(Properties.Resources.code29330)), 29330));
            // The {0} placeholder is used twice, so for TreatmentCode the statement becomes UPDATE
            // TreatmentCode set FullName = N'<text>', ShortName = N'n/a' WHERE TreatmentCodeID =
            // 29330. The G format writes the key as plain digits.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE {0} set {1} = N'{2}', ShortName = N'n/a' WHERE {0}ID = {3:G}", "TreatmentCode", "FullName", EscapeSqlText(OPUS.General.Functions.GetRightText(Properties.Resources.code29330)), 29330));
            // Only TreatmentCode is updated for 20450 and 28300; ItemCode rows for these keys are
            // left as they are.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE {0} set {1} = N'{2}', ShortName = N'n/a' WHERE {0}ID = {3:G}", "TreatmentCode", "FullName", EscapeSqlText(OPUS.General.Functions.GetRightText(Properties.Resources.code20450)), 20450));
            // Each resource text goes through GetRightText first and EscapeSqlText second, so
            // quotes are doubled in whatever GetRightText returns.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE {0} set {1} = N'{2}', ShortName = N'n/a' WHERE {0}ID = {3:G}", "TreatmentCode", "FullName", EscapeSqlText(OPUS.General.Functions.GetRightText(Properties.Resources.code28300)), 28300));
        }

        /// <summary>
        /// For the input it's, the result is it''s, which inside N'...' reads back as it's. Text
        /// with no quote comes back equal to the input.
        /// </summary>
        private static string EscapeSqlText(string value)
        {
            // Doubles every single quote so the text can sit inside an N'...' literal built with
            // string.Format; without it a quote in a resource text would end the literal early and
            // break the statement. Null passes through unchanged and formats as an empty string,
            // so the name column is blanked rather than the update failing.
            return value == null ? null : value.Replace("'", "''");
        }

        [OpusDB(1175, OpusAppVer.Opus60, 1175, OPUS.Main.OpusBuild.General)]
        public void Update1175()
        {
            DM.CreateSP("SelectBookingList");
        }

        [OpusDB(1176, OpusAppVer.Opus60, 1176, OPUS.Main.OpusBuild.General)]
        public void Update1176()
        {
            DM.CreateSP("SelectUserPermissionList");
        }

        [OpusDB(1177, OpusAppVer.Opus60, 1177, OPUS.Main.OpusBuild.General)]
        public void Update1177()
        {
            // The period update and delete procedures are recreated together; this step touches no
            // insert procedure.
            DM.CreateSP("UpdatePeriod");
            DM.CreateSP("DeletePeriod");
        }

        [OpusDB(1178, OpusAppVer.Opus60, 1178, OPUS.Main.OpusBuild.General)]
        public void Update1178()
        {
            // Setting row 175 is refreshed here; step 1224 continues with 176 and 177.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 175, true);
        }

        [OpusDB(1179, OpusAppVer.Opus60, 1179, OPUS.Main.OpusBuild.General)]
        public void Update1179()
        {
            // The Settings group and the AppointmentEmptyBlockModels entity are written as integer
            // enum values. Changing the numbers of either enum would send this update to a
            // different row.
            MSSQLDM.ExecuteSQL(string.Format("update [{0}] set [PermissionEntityGroup_ID] = {1} where [PermissionEntityID] = {2}", "PermissionEntity", (int)EntityGroup.Settings, (int)Entity.AppointmentEmptyBlockModels));
        }

        [OpusDB(1180, OpusAppVer.Opus60, 1180, OPUS.Main.OpusBuild.General)]
        public void Update1180()
        {
            // Step 1179 moved AppointmentEmptyBlockModels into the Settings group, and step 1182
            // refreshes that entity's row after this procedure exists.
            DM.CreateSP("SelectAppointmentEmptyBlockList2");
        }

        [OpusDB(1181, OpusAppVer.Opus60, 1181, OPUS.Main.OpusBuild.General)]
        public void Update1181()
        {
            // DeleteRecordTextView is recreated with CreateSP, while Employee and Business go
            // through CreateView. Those two views are recreated again in steps 1200 and 1202
            // respectively.
            DM.CreateSP("DeleteRecordTextView");
            DM.CreateView("Employee");
            DM.CreateView("Business");
        }

        [OpusDB(1182, OpusAppVer.Opus60, 1182, OPUS.Main.OpusBuild.General)]
        public void Update1182()
        {
            // Runs after step 1179, which set this entity's PermissionEntityGroup_ID directly by
            // SQL, so this refresh acts on the row as step 1179 left it.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AppointmentEmptyBlockModels, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ApiTreatmentPermission, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Account, true);
        }

        [OpusDB(1183, OpusAppVer.Opus60, 1183, OPUS.Main.OpusBuild.General)]
        public void Update1183()
        {
            // The column is altered before the procedures that read and write BookingHistory are
            // recreated, and before the conversion, so every one of them sees the new definition.
            DM.UpdateField(DM.DB.Tables["BookingHistory"].Fields["NewBooking_ID"]);
            
            DM.CreateSP("SelectBookingDynamic");
            DM.CreateSP("InsertBooking");

            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingByID");

            DM.CreateSP("SelectNoOfBookings");

            DM.CreateSP("InsertBookingHistory");
            DM.CreateSP("UpdateBookingHistory");

            // The booking history conversion runs only when the database started this upgrade at a
            // version above 60000. Newer databases are converted; older ones skip this step.
            if (DM.DB.StartDBVer > 60000)
            {
                // As a worked case, a StartDBVer of 60001 runs the conversion. A value of exactly
                // 60000 or below skips it, because the test is strictly greater.
                DM.RunConvert("Convert6300_ChangeBookingHistory");
            }
        }

        [OpusDB(1184, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public void Update1184()
        {
            /* Materials */
            DM.CreateSP("SelectMaterialBondingColor");
            // The material insert and update come before the material-to-treatment-code link
            // insert, and both deletes come last.
            DM.CreateSP("InsertMaterials");
            DM.CreateSP("UpdateMaterials");
            DM.CreateSP("InsertlnkMaterialTreatmentCode");

            DM.CreateSP("DeleteMaterials");
            DM.CreateSP("DeletelnkMaterialTreatmentCode");
        }

        [OpusDB(1185, OpusAppVer.Opus60, 1185, OPUS.Main.OpusBuild.General)]
        public void Update1185()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"],
                (int)HealthField.MatricesAndWoodwedges, true);
        }

        [OpusDB(1186, OpusAppVer.Opus60, 1186, OPUS.Main.OpusBuild.General)]
        public void Update1186()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1187, OpusAppVer.Opus60, 1187, OPUS.Main.OpusBuild.General)]
        public void Update1187()
        {
            // The Patient, MainDataSetup and Settings rows are refreshed by their Entity enum
            // values, in that order.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Patient, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.MainDataSetup, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Settings, true);
        }

        [OpusDB(1188, OpusAppVer.Opus60, 1188, OPUS.Main.OpusBuild.General)]
        public void Update1188()
        {
            // Both foreign keys are dropped by name, and nothing in this step recreates them.
            // Treatment rows can then hold material and liner GUIDs that match no row.
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "Treatment", "FK_Treatment_Material_GUID");
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "Treatment", "FK_Treatment_Liner_GUID");
        }

        [OpusDB(1192, OpusAppVer.Opus60, 1192, OPUS.Main.OpusBuild.General)]
        public void Update1192()
        {
            // Each column is created only if it does not exist yet, so the step can run again on a
            // database that already has them. The view and procedures below are recreated in both
            // cases so they pick up the columns.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "CATType")) 
                DM.CreateField("BusinessActor", "CATType");
            // This uses the same existence check as CATType, so each of the three columns is added
            // on its own. A database that has only some of them gets the rest.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "CATShopID"))
                DM.CreateField("BusinessActor", "CATShopID");
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "CATTermID"))
                DM.CreateField("BusinessActor", "CATTermID");

            DM.CreateView("Business");

            DM.CreateSP("GetBusinessWithEcoSettings");
            // The Business procedures follow the Business view, after all three columns are in
            // place.
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertBusiness");
        }

        [OpusDB(1193, OpusAppVer.Opus60, 1193, OPUS.Main.OpusBuild.General)]
        public void Update1193()
        {
            // The top and bottom erosion health fields are refreshed first, then three permission
            // entities.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"],
                (int)HealthField.eroTop, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"],
                (int)HealthField.eroBottom, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.BusinessImageHandling, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.EmployeeErosion, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.EmployeeErosionPrice, true);
        }

        [OpusDB(1194, OpusAppVer.Opus60, 1194, OPUS.Main.OpusBuild.General)]
        public void Update1194()
        {
            // SelectTodayList is recreated again in step 1207.
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1195, OpusAppVer.Opus60, 1195, OPUS.Main.OpusBuild.General)]
        public void Update1195()
        {
            // The employee update and insert procedures are recreated again in step 1220.
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(1196, OpusAppVer.Opus60, 1196, OPUS.Main.OpusBuild.General)]
        public void Update1196()
        {
            // The Jaw, Tooth, Health and LicenseXmlLayout rows are refreshed in one step by their
            // Entity enum values.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.Jaw, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.Tooth, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.Health, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (int)Entity.LicenseXmlLayout, true);
        }

        [OpusDB(1197, OpusAppVer.Opus60, 1197, OPUS.Main.OpusBuild.General)]
        public void Update1197()
        {
            // No foreign key is created for Cement_GUID here, unlike step 1228, where
            // CreateForeignKey follows CreateField. RecordTextView is recreated only after the
            // column exists.
            DM.CreateField("Treatment", "Cement_GUID");
            DM.CreateView("RecordTextView");
        }

        /// <summary>
        /// This step is registered for the OpusMAO build only, unlike its neighbours, which target
        /// all builds.
        /// </summary>
        [OpusDB(1198, OpusAppVer.Opus60, 1198, OPUS.Main.OpusBuild.General)]
        public void Update1198()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB(1199, OpusAppVer.Opus60, 1199, OPUS.Main.OpusBuild.General)]
        public void Update1199()
        {
            // SelectBookingDynamicByID is recreated again in step 1218.
            DM.CreateSP("SelectBookingDynamicByID");
        }

        [OpusDB(1200, OpusAppVer.Opus60, 1200, OPUS.Main.OpusBuild.General)]
        public void Update1200()
        {
            // The Employee view is recreated again after step 1181.
            DM.CreateView("Employee");
        }

        [OpusDB(1201, OpusAppVer.Opus60, 1201, OPUS.Main.OpusBuild.General)]
        public void Update1201()
        {
            DM.CreateSP("SelectMaterialbondingByOCode");
        }

        [OpusDB(1202, OpusAppVer.Opus60, 1202, OPUS.Main.OpusBuild.General)]
        public void Update1202()
        {
            // The Business view is recreated once more after step 1192 added the CAT columns to
            // BusinessActor.
            DM.CreateView("Business");
        }

        /// <summary>
        /// Step 1203 makes no changes, so the sequence still reaches 1203 with nothing to do.
        /// </summary>
        [OpusDB(1203, OpusAppVer.Opus60, 1203, OPUS.Main.OpusBuild.General)]
        public void Update1203()
        {
        }
        
        [OpusDB(1204, OpusAppVer.Opus60, 1204, OPUS.Main.OpusBuild.General)]
        public void Update1204()
        {
            // The ghost booking dynamic select is recreated again after step 1186, and once more
            // in step 1234.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1205, OpusAppVer.Opus60, 1205, OPUS.Main.OpusBuild.General)]
        public void Update1205()
        {
            // UpdateHealth is recreated again in step 1221, and UpdateHealthProp is recreated only
            // here.
            DM.CreateSP("UpdateHealth");
            DM.CreateSP("UpdateHealthProp");
        }

        [OpusDB(1206, OpusAppVer.Opus60, 1206, OPUS.Main.OpusBuild.General)]
        public void Update1206()
        {
            DM.CreateSP("InsertMaterialItem");
        }

        [OpusDB(1207, OpusAppVer.Opus60, 1207, OPUS.Main.OpusBuild.General)]
        public void Update1207()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1208, OpusAppVer.Opus60, 1208, OPUS.Main.OpusBuild.General)]
        public void Update1208()
        {
            // This is the last recreation of SelectMainDataControlFiller in this file.
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1209, OpusAppVer.Opus60, 1209, OPUS.Main.OpusBuild.General)]
        public void Update1209()
        {
            // SelectEmptyWorkingHour is recreated again after step 1162.
            DM.CreateSP("SelectEmptyWorkingHour");
        }

        /// <summary>
        /// This step is registered for the OpusOrtopi build only.
        /// </summary>
        [OpusDB(1210, OpusAppVer.Opus60, 1210, OPUS.Main.OpusBuild.General)]
        public void Update1210()
        {
            // BracketsBands is refreshed in HealthField by its enum value, like the other
            // HealthField steps.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"],
                (int)HealthField.BracketsBands, true);
        }

        [OpusDB(1211, OpusAppVer.Opus60, 1211, OPUS.Main.OpusBuild.General)]
        public void Update1211()
        {
            // Only the index is created. No drop comes first, unlike the lnkPlannerResource steps
            // 1166 and 1170.
            DM.CreateIndex("Journal", "IX_Journal_REFTBID");
        }

        [OpusDB(1212, OpusAppVer.Opus60, 1212, OPUS.Main.OpusBuild.General)]
        public void Update1212()
        {
            // Key 102 extends the run from step 1173 in both ItemCode and TreatmentCode.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 102, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 102, true);
        }

        [OpusDB(1213, OpusAppVer.Opus60, 1213, OPUS.Main.OpusBuild.General)]
        public void Update1213()
        {
            // Steps 1213 to 1215 each run one named conversion through RunConvert. Unlike step
            // 1183, they have no version check.
            DM.RunConvert("Convert6088_PlannerNote");
        }

        [OpusDB(1214, OpusAppVer.Opus60, 1214, OPUS.Main.OpusBuild.General)]
        public void Update1214()
        {
            DM.RunConvert("Convert6069_TimeAvtaleToAbsenteeCancelled");
        }

        [OpusDB(1215, OpusAppVer.Opus60, 1215, OPUS.Main.OpusBuild.General)]
        public void Update1215()
        {
            DM.RunConvert("Convert6071_TimeAvtaleToAbsenteeCancelledStatistics");
        }

        [OpusDB(1216, OpusAppVer.Opus60, 1216, OPUS.Main.OpusBuild.General)]
        public void Update1216()
        {
            // SelectRecallSetupByPatientID is recreated again after step 1161.
            DM.CreateSP("SelectRecallSetupByPatientID");
        }

        [OpusDB(1217, OpusAppVer.Opus60, 1217, OPUS.Main.OpusBuild.General)]
        public void Update1217()
        {
            //Resource
            DM.CreateSP("SelectResourceList");
        }

        [OpusDB(1218, OpusAppVer.Opus60, 1218, OPUS.Main.OpusBuild.General)]
        public void Update1218()
        {
            // The resource insert, update and by-ID select come before the booking procedures in
            // this step.
            DM.CreateSP("InsertResource");
            DM.CreateSP("UpdateResource");

            DM.CreateSP("SelectResourceById");

            // The by-ID booking select comes first, then the dynamic booking select, following
            // steps 1199 and 1183.
            DM.CreateSP("SelectBookingDynamicByID");

            //BookingDynamic
            DM.CreateSP("SelectBookingDynamic");
        }

        [OpusDB(1219, OpusAppVer.Opus60, 1219, OPUS.Main.OpusBuild.General)]
        public void Update1219()
        {
            // SelectHealthFullByPatientID is recreated in steps 1219, 1221 and 1225.
            DM.CreateSP("SelectHealthFullByPatientID");
        }

        [OpusDB(1220, OpusAppVer.Opus60, 1220, OPUS.Main.OpusBuild.General)]
        public void Update1220()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            // SelectPlannerDynamic is recreated again after step 1159, between the employee
            // selects and the employee insert and update.
            DM.CreateSP("SelectPlannerDynamic");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(1221, OpusAppVer.Opus60, 1221, OPUS.Main.OpusBuild.General)]
        public void Update1221()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
            DM.CreateSP("UpdateHealth");
        }

        [OpusDB(1222, OpusAppVer.Opus60, 1222, OPUS.Main.OpusBuild.General)]
        public void Update1222()
        {
            //workday
            DM.CreateSP("SelectWorkDayList");

        }

        [OpusDB(1223, OpusAppVer.Opus60, 1223, OPUS.Main.OpusBuild.General)]
        public void Update1223()
        {
            // Each check constraint is dropped and then created again, so the definition the
            // application holds now replaces the existing rule. Rows that break the new rule make
            // the create fail.
            DM.DeleteConstraint(ConstraintType.CheckConstraint, "Planner", "CHK_Planner_RowHeight");
            // RowHeight is handled before TimePeriod, each as its own drop-then-create pair on
            // Planner.
            DM.CreateCheckConstraint("Planner", "CHK_Planner_RowHeight");

            DM.DeleteConstraint(ConstraintType.CheckConstraint, "Planner", "CHK_Planner_TimePeriod");
            DM.CreateCheckConstraint("Planner", "CHK_Planner_TimePeriod");
        }

        [OpusDB(1224, OpusAppVer.Opus60, 1224, OPUS.Main.OpusBuild.General)]
        public void Update1224()
        {
            // Setting keys 176 and 177 follow key 175 from step 1178.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 176, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 177, true);
        }

        [OpusDB(1225, OpusAppVer.Opus60, 1225, OPUS.Main.OpusBuild.General)]
        public void Update1225()
        {
            DM.CreateSP("SelectHealthFullByPatientID");
        }

        [OpusDB(1227, OpusAppVer.Opus60, 1227, OPUS.Main.OpusBuild.General)]
        public void Update1227()
        {
            // The text change applies only to the Swedish build. Other builds still run this step
            // and record it as done, with nothing changed.
            if (DM.DB.CurrentBuild == OpusBuild.OpusSweden)
            {
                // On OpusSweden, the row with TreatmentCodeID 29860 gets the fixed name shown. The
                // N prefix keeps the ö as Unicode text.
                MSSQLDM.ExecuteSQL("UPDATE TreatmentCode set FullName = N'Ex. övertalig tand' where TreatmentCodeID = 29860");
            }
        }

        [OpusDB(1228, OpusAppVer.Opus60, 1228, OPUS.Main.OpusBuild.General)]
        public void Update1228()
        {
            //delete the constraint
            DM.DeleteForeignKey("Planner", "FK_Planner_Office_ID");

            //delete the field
            DM.DeleteField("Planner", "Office_ID");

            //create a new field/constraint
            DM.CreateField("Planner", "Business_ID");
            // The key is created only after Business_ID exists. The planner procedures are
            // recreated after that, so they use Business_ID instead of the dropped column.
            DM.CreateForeignKey("Planner", "FK_Planner_Business_ID");

            // SPS
            DM.CreateSP("SelectPlannerByID");
            DM.CreateSP("InsertPlanner");
            DM.CreateSP("UpdatePlanner");
            // SelectPlannerList and SelectPlannerByID are recreated again in step 1233.
            DM.CreateSP("SelectPlannerList");
        }

        [OpusDB(1229, OpusAppVer.Opus60, 1229, OPUS.Main.OpusBuild.General)]
        public void Update1229()
        {
            DM.CreateSP("UpdateActorGroup");
        }

        [OpusDB(1230, OpusAppVer.Opus60, 1230, OPUS.Main.OpusBuild.General)]
        public void Update1230()
        {
            DM.CreateSP("SelectHealthField");
        }

        /// <summary>
        /// This step is registered for the OpusInternal build only, and every schema change in it
        /// checks for existing columns first.
        /// </summary>
        [OpusDB(1231, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.Internal)]
        public void Update1231()
        {
            // The User_ID column and its foreign key are created together only when the column is
            // missing, so the key is never created twice on a rerun. If the column already exists,
            // its key is not checked.
            if (!DM.ObjectExist(ObjectType.Column, "LicenseProfileXMLInt", "User_ID"))
            {
                DM.CreateField("LicenseProfileXMLInt", "User_ID");
                DM.CreateForeignKey("LicenseProfileXMLInt", "FK_LicenseProfileXMLInt_User_ID");
            }
            // Notes is checked separately from User_ID, so a table that already has User_ID but no
            // Notes still gets Notes.
            if (!DM.ObjectExist(ObjectType.Column, "LicenseProfileXMLInt", "Notes"))
                DM.CreateField("LicenseProfileXMLInt", "Notes");

            if (!DM.ObjectExist(ObjectType.Column, "LicenseProfileInt", "User_ID"))
            {
                DM.CreateField("LicenseProfileInt", "User_ID");
                DM.CreateForeignKey("LicenseProfileInt", "FK_LicenseProfileInt_User_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "LicenseProfileInt", "Notes"))
                DM.CreateField("LicenseProfileInt", "Notes");


            // All ten license profile procedures are recreated on every run of this step, whatever
            // the column checks found.
            DM.CreateSP("SelectLicenseProfileIntList");
            DM.CreateSP("SelectLicenseProfileIntByID");
            DM.CreateSP("SelectLicenseProfileIntByPatientID");
            DM.CreateSP("SelectLicenseProfileXmlIntByID");
            DM.CreateSP("SelectLicenseProfileXmlIntByLicenseProfileID");
            DM.CreateSP("SelectLicenseProfileXmlIntList");
            DM.CreateSP("InsertLicenseProfileInt");
            DM.CreateSP("UpdateLicenseProfileInt");
            DM.CreateSP("InsertLicenseProfileXmlInt");
            DM.CreateSP("UpdateLicenseProfileXmlInt");
        }

        #region continuous edit

        [OpusDB(1233, OpusAppVer.Opus60, 1233, OPUS.Main.OpusBuild.General)]
        public void Update1233()
        {
            // The planner list and by-ID procedures are recreated after step 1228 and again here.
            DM.CreateSP("SelectPlannerList");
            DM.CreateSP("SelectPlannerByID");
        }

        [OpusDB(1234, OpusAppVer.Opus60, 1234, OPUS.Main.OpusBuild.General)]
        public void Update1234()
        {
            // This is the last recreation of SelectGhostBookingDynamic in this file.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        #endregion
    }
}
