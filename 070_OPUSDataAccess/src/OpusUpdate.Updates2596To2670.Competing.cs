// earlier copies of the steps 2596-2670: the later copies build in OpusUpdate.Updates2596To2695
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// Each Audit column has its own existence check. A database that already has some of these
        /// columns only gets the missing ones, and running the step again changes nothing.
        /// </summary>
        [OpusDB(2596, OpusAppVer.Opus71, 2596)]
        public void Update2596()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Audit", "ConsentURL"))
                DM.CreateField("Audit", "ConsentURL");

            if (!DM.ObjectExist(ObjectType.Column, "Audit", "RecordStartDate"))
                DM.CreateField("Audit", "RecordStartDate");

            if (!DM.ObjectExist(ObjectType.Column, "Audit", "RecordEndDate"))
                DM.CreateField("Audit", "RecordEndDate");
        }
        [OpusDB(2597, OpusAppVer.Opus71, 2597)]
        public void Update2597()
        {
            // This clears the 256 flag of the default permission of entity 14. Only values with
            // that flag set change, so 263 becomes 7 and 704 is left as it is.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET DefaultPermission = DefaultPermission - 256 WHERE PermissionEntityID = 14 AND (DefaultPermission & 256) = 256");
            // This makes the same change to the Permission rows of entity 14. Both statements
            // touch only rows whose 256 bit is still set. A second run therefore finds no matching
            // row, so 7 stays 7 and nothing is subtracted twice.
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = Permission - 256 WHERE PermissionEntity_ID = 14 AND (Permission & 256) = 256");
        }
        [OpusDB(2598, OpusAppVer.Opus71, 2598)]
        public void Update2598()
        {
            // The booking procedure names go to CreateSP one after another with no existence
            // check. The column steps in this file do check first.
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("InsertGhostBooking");
            DM.CreateSP("UpdateGhostBooking");
            DM.CreateSP("InsertBookingImport");
        }
        [OpusDB(2599, OpusAppVer.Opus71, 2599)]
        public void Update2599()
        {
            // The field change and both procedures depend on UserGroup.Description already
            // existing. On a database without that column, the whole step does nothing.
            if (DM.ObjectExist(ObjectType.Column, "UserGroup", "Description"))
            {
                DM.UpdateField("UserGroup", "Description");
                DM.CreateSP("InsertUserGroup");
                DM.CreateSP("UpdateUserGroup");
            }
        }
        [OpusDB(2600, OpusAppVer.Opus71, 2600)]
        public void Update2600()
        {
            // This follows the same pattern as Update2599. EmployeeActor.NationalRegistryId is
            // changed, and UpdateEmployee is passed to CreateSP, only when the column is present.
            if (DM.ObjectExist(ObjectType.Column, "EmployeeActor", "NationalRegistryId"))
            {
                DM.UpdateField("EmployeeActor", "NationalRegistryId");
                DM.CreateSP("UpdateEmployee");
            }
        }
        [OpusDB(2608, OpusAppVer.Opus71, 2608)]
        public void Update2608()
        {
            DM.CreateSP("UpdateBusiness");
        }
        [OpusDB(2610, OpusAppVer.Opus71, 2610, OPUS.Main.OpusBuild.General)]
        public void Update2610()
        {
            // CreateTable is called here with no existence check. Later steps such as Update2628
            // wrap the same call in one.
            DM.CreateTable("BookingNotification");
        }
        [OpusDB(2611, OpusAppVer.Opus71, 2611, OPUS.Main.OpusBuild.General)]
        public void Update2611()
        {
            // The two SePatientActor columns are checked separately. The procedure after them is
            // passed to CreateSP on every run, even when both columns were already there.
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "MandatoryAge"))
                DM.CreateField("SePatientActor", "MandatoryAge");

            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "MandatoryAgeResetDate"))
                DM.CreateField("SePatientActor", "MandatoryAgeResetDate");

            //Stored procedure to create Values from CSV File
            DM.CreateSP("Createpedstatistics");
        }
        [OpusDB(2617, OpusAppVer.Opus71, 2617)]
        public void Update2617()
        {
            // This index is created without an ObjectExist check, as in Update2619 and Update2620.
            // Update2646 guards the same kind of call.
            DM.CreateIndex("WorkPeriod", "IX_Workperiod_EmployeeID_DeletedID");
        }
        [OpusDB(2618, OpusAppVer.Opus71, 2618, OPUS.Main.OpusBuild.General)]
        public void Update2618()
        {
            DM.CreateView("PriceListView2");
            DM.CreateView("TreatmentInsuranceView3");
        }
        [OpusDB(2619, OpusAppVer.Opus71, 2619)]
        public void Update2619()
        {
            DM.CreateIndex("Prices", "IX_Prices_PriceList_GUID_Price_GUID");
        }
        [OpusDB(2620, OpusAppVer.Opus71, 2620)]
        public void Update2620()
        {
            DM.CreateIndex("SMS", "IX_SMS_SmsSupplierID_Sent");
        }
        /// <summary>
        /// The body is empty, so running this step changes nothing in the database. The same holds
        /// for the other steps in this file with empty bodies.
        /// </summary>
        [OpusDB(2625, OpusAppVer.Opus71, 2625)]
        public void Update2625()
        {
        }
        [OpusDB(2626, OpusAppVer.Opus71, 2626, OPUS.Main.OpusBuild.General)]
        public void Update2626()
        {
            DM.CreateSP("SelectLicenseProfileXmlIntByLicenseProfileID");
        }
        [OpusDB(2627, OpusAppVer.Opus71, 2627)]
        public void Update2627()
        {
        }
        [OpusDB(2628, OpusAppVer.Opus71, 2628)]
        public void Update2628()
        {
            // For tables, the existence check receives the table name twice, once as the table and
            // once as the object name. Every table check in these steps uses this form.
            if (!DM.ObjectExist(ObjectType.Table, "EmailHistory", "EmailHistory"))
                DM.CreateTable("EmailHistory");

            if (!DM.ObjectExist(ObjectType.Table, "lnkEmailHistoryFileItem", "lnkEmailHistoryFileItem"))
                DM.CreateTable("lnkEmailHistoryFileItem");

            if (!DM.ObjectExist(ObjectType.Table, "lnkEmailHistoryBooking", "lnkEmailHistoryBooking"))
                DM.CreateTable("lnkEmailHistoryBooking");
        }
        [OpusDB(2629, OpusAppVer.Opus71, 2629)]
        public void Update2629()
        {
            #region StampTreatmentList.sql

            // Supply takes its culture and login info from MSSQLDM. Both special functions run in
            // this order, before either SQL batch below is executed.
            Supply s = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            s.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            s.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Update);

            StringBuilder sb = new StringBuilder();

            // The insert runs only when that treatment list exists. It links only the listed
            // treatments that are actually found in Treatment, so an id missing from that table is
            // skipped. Every linked row gets Priority 2020.
            sb.Append("IF EXISTS (SELECT * \n");
            sb.Append("           FROM   TreatmentList \n");
            sb.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sb.Append("  BEGIN \n");
            sb.Append("      INSERT INTO lnkTreatmentList \n");
            sb.Append("                  (TreatmentList_GUID, \n");
            sb.Append("                   Treatment_GUID, \n");
            sb.Append("                   Priority) \n");
            sb.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sb.Append("             TreatmentGUID, \n");
            sb.Append("             2020 \n");
            sb.Append("      FROM   Treatment \n");
            sb.Append("      WHERE  TreatmentGUID IN ( 'FFBFBB26-2EC1-4B58-9A3F-6DD0ACEE0207', '50DF8E7C-6A40-46A2-9B31-3E35DF5AEFCC', '25667478-05CA-4F98-A63D-F4BED2C7DFB7', \n");
            sb.Append("                                '71C7E55F-52BD-4896-8B77-E3A9815EA7C6', 'EAEB68BB-E12D-4512-B29F-29CFEC90FA0B', 'AC7122B3-ABA9-4A61-AD7F-DB8059C11818', \n");
            sb.Append("                                'D360A8F9-8BA7-4D77-9B20-762C9280FB5E', '7D80380D-290B-4CC0-A5F4-FAD5D3B5B428' ) \n");
            sb.Append("  END ");

            MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion

            #region InsertPODjawCTcode
            sb = new StringBuilder();

            // The COUNT guard skips the whole batch when ListOfPriceLists has no rows.
            sb.Append("IF ((SELECT COUNT(*) FROM ListOfPriceLists) > 0) \n");
            sb.Append("BEGIN \n");
            // The shift touches every link row in every list, and it runs before the insert. The
            // MIN read for each list therefore sees the raised values. For example, a list with
            // priorities 1 and 2 becomes 2 and 3, and the new row gets 2 - 1 = 1. For a list with
            // no link rows, MIN returns NULL, so the computed priority is NULL.
            sb.Append("    UPDATE lnkListOfPriceLists SET [Priority] = [Priority] + 1; \n");
            sb.Append("    INSERT INTO lnkListOfPriceLists \n");
            sb.Append("      (ListOfPriceLists_ID, PriceList_GUID, [Priority]) \n");
            sb.Append("    SELECT \n");
            sb.Append("\t    [ListOfPriceListsID], \n");
            sb.Append("\t    '4D6076D3-6ED0-40FC-9CC7-F54B3A41CD7A', \n");
            sb.Append("        ((SELECT MIN([Priority]) FROM lnkListOfPriceLists WHERE ListOfPriceLists_ID = ListOfPriceListsID) - 1) \n");
            sb.Append("    FROM ListOfPriceLists \n");
            sb.Append("END \n");

            MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
        }
        [OpusDB(2630, OpusAppVer.Opus71, 2630)]
        public void Update2630()
        {
            // A database that already has Reconciliation keeps its table untouched.
            if (!DM.ObjectExist(ObjectType.Table, "Reconciliation", "Reconciliation"))
                DM.CreateTable("Reconciliation");
        }
        [OpusDB(2631, OpusAppVer.Opus71, 2631)]
        public void Update2631()
        {
        }
        [OpusDB(2632, OpusAppVer.Opus71, 2632, OPUS.Main.OpusBuild.General)]
        public void Update2632()
        {
            DM.CreateView("CustomerHistoryWithPeriods");
        }
        [OpusDB(2635, OpusAppVer.Opus71, 2635, OPUS.Main.OpusBuild.General)]
        public void Update2635()
        {
            // The table variable collects the Actor_Id of every business whose named API
            // permission is granted. Any BookingNotification row whose Business_Id is not in that
            // set is deleted. If no business has the grant, the set is empty and all rows are
            // deleted.
            MSSQLDM.ExecuteSQL("DECLARE @businessesThatApprove TABLE (businessId INT) \r\n" +
                "            INSERT INTO @businessesThatApprove\r\n" +
                "            SELECT Actor_Id FROM BusinessAPIPermission WHERE Permission = 'HelseNorge' AND IsGranted = 1\r\n" +
                "            \r\n" +
                "            DELETE FROM BookingNotification WHERE Business_Id NOT IN (SELECT * FROM @businessesThatApprove)");
        }
        [OpusDB(2637, OpusAppVer.Opus71, 2637)]
        public void Update2637()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmailHistory", "BookingStart"))
                DM.CreateField("EmailHistory", "BookingStart");
        }
        [OpusDB(2639, OpusAppVer.Opus71, 2639)]
        public void Update2639()
        {
        }
        [OpusDB(2640, OpusAppVer.Opus71, 2640)]
        public void Update2640()
        {
            // The same guarded column add appears in Update2637 and Update2648. Only the table and
            // column differ.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedDate"))
                DM.CreateField("ExportedInvoices", "ExportedDate");
        }
        [OpusDB(2641, OpusAppVer.Opus71, 2641)]
        public void Update2641()
        {
        }
        [OpusDB(2645, OpusAppVer.Opus71, 2645)]
        public void Update2645()
        {
            /*For ICD21-2755*/
            DM.UpdateField("BookingModelObject", "BookingModelName");
            // The two booking model procedures are passed to CreateSP again after the field
            // change, as in Update2598.
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }
        [OpusDB(2646, OpusAppVer.Opus71, 2646)]
        public void Update2646()
        {
            #region lnkBookingNotification.sql

            StringBuilder sbBookingNotification = new StringBuilder();

            // row_number counts the rows of each (Booking_ID, AppointmentNotificationBatch_ID)
            // pair from 1. Deleting rn > 1 then leaves exactly one row per pair: three identical
            // rows keep one and lose two. Because the ORDER BY uses only the partition columns,
            // which copy survives is not fixed.
            sbBookingNotification.AppendLine("WITH cte AS ( ");
            sbBookingNotification.AppendLine("  SELECT Booking_ID, AppointmentNotificationBatch_ID, ");
            sbBookingNotification.AppendLine("  row_number() OVER(PARTITION BY Booking_ID, AppointmentNotificationBatch_ID ORDER BY Booking_ID, AppointmentNotificationBatch_ID) AS [rn] ");
            sbBookingNotification.AppendLine("  FROM lnkBookingNotification ");
            sbBookingNotification.AppendLine(") ");
            sbBookingNotification.AppendLine("DELETE FROM cte WHERE rn > 1");

            MSSQLDM.ExecuteSQL(sbBookingNotification.ToString());

            #endregion

            // The duplicates are removed before this check, so the index is created over one row
            // per pair. On a rerun, the check skips creation, but the delete above still runs.
            if (!DM.ObjectExist(ObjectType.Index, "lnkBookingNotification", "IX_lnkBookingNotification_Booking_ID_AppointmentNotificationBatch_ID"))
                DM.CreateIndex("lnkBookingNotification", "IX_lnkBookingNotification_Booking_ID_AppointmentNotificationBatch_ID");
        }
        [OpusDB(2647, OpusAppVer.Opus71, 2647)]
        public void Update2647()
        {
            #region InsertPayzmartIntegration.sql
            StringBuilder sb = new StringBuilder();

            // Each insert is guarded by a count of rows that already carry the service GUID.
            // Running the step again therefore adds no second ExternalService or
            // RegExternalService row. The registration row is active and has no business, employee
            // or user.
            sb.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '849E02EC-6565-400F-B929-74C5092BADBF') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            sb.AppendLine("VALUES ('849E02EC-6565-400F-B929-74C5092BADBF', 'Payzmart', 17, 1, 1031, 'https://api.payzmart.se/server', 'Payzmart Web Service')");
            sb.AppendLine("END ");
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '849E02EC-6565-400F-B929-74C5092BADBF') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, Active)");
            sb.AppendLine("VALUES ('849E02EC-6565-400F-B929-74C5092BADBF', NULL, NULL, NULL, 'https://api.payzmart.se/server', 1)");
            sb.AppendLine("END ");

            MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion

            // The Betaling column is added after the SQL batch, also behind its own check.
            if (!DM.ObjectExist(ObjectType.Column, "Betaling", "PaymentLink"))
                DM.CreateField("Betaling", "PaymentLink");
        }
        [OpusDB(2648, OpusAppVer.Opus71, 2648)]
        public void Update2648()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "SentDate"))
                DM.CreateField("ExportedInvoiceBatch", "SentDate");
        }
        [OpusDB(2649, OpusAppVer.Opus71, 2649)]
        public void Update2649()
        {
        }
        [OpusDB(2650, OpusAppVer.Opus71, 2650)]
        public void Update2650()
        {
            var dt = new DataTable();
            var predef = new OpusDBPredef(MSSQLDM.DB);

            // If AddPredefines yields no table named PermissionEntity, dt stays the empty
            // DataTable created above, and the loop below runs zero times.
            foreach (var item in predef.AddPredefines())
            {
                if (item.TableName == "PermissionEntity")
                {
                    dt = item;
                    break;
                }
            }

            //Updating missed PEs
            int count = 0;
            string errMsg = "";
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                #region GetCount
                // Each predefined id is checked with its own query. Only ids with no
                // PermissionEntity row go to UpdatePreDefValue, so rows already present are left
                // untouched. The id is an int formatted into the SQL text, so only a number is
                // inserted.
                int id = (int)dt.Rows[i]["PermissionEntityId"];
                string sqlCheck = string.Format("DECLARE @PermissionEntityID INT = {0}; SELECT COUNT(*) FROM PermissionEntity WHERE PermissionEntityID = @PermissionEntityID;", id.ToString());

                if ((int)MSSQLDM.ExecuteSQLScalar(sqlCheck, ref count, ref errMsg) == 0)
                    DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], id, true);
                #endregion
            }
        }
        [OpusDB(2651, OpusAppVer.Opus71, 2651)]
        public void Update2651()
        {
            //Settings to halt Carestream start button
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "ManualStart"))
                DM.CreateField("XRaySettings", "ManualStart");
        }
        [OpusDB(2655, OpusAppVer.Opus71, 2655)]
        public void Update2655()
        {
        }
        [OpusDB(2656, OpusAppVer.Opus71, 2656, OPUS.Main.OpusBuild.General)]
        public void Update2656()
        {
        }
        [OpusDB(2658, OpusAppVer.Opus71, 2658)]
        public void Update2658()
        {
        }
        [OpusDB(2659, OpusAppVer.Opus71, 2659)]
        public void Update2659()
        {
        }
        [OpusDB(2663, OpusAppVer.Opus71, 2663)]
        public void Update2663()
        {
            if (DM.ObjectExist(ObjectType.Column, "HealthProp", "PropNB"))
            {
                // These three calls must stay in this order: drop the index, change PropNB, then
                // create the index again under the same name. All three run only when PropNB
                // exists.
                DM.DeleteIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
                DM.UpdateField("HealthProp", "PropNB");
                DM.CreateIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
            }
        }
        [OpusDB(2664, OpusAppVer.Opus71, 2664)]
        public void Update2664()
        {
            if (DM.ObjectExist(ObjectType.Column, "HealthProp", "PropNB"))
            {
                // This uses the same PropNB check as Update2663, so both procedures are passed to
                // CreateSP only where that column exists.
                DM.CreateSP("InsertHealthProp");
                DM.CreateSP("UpdateHealthProp");
            }
        }
        [OpusDB(2665, OpusAppVer.Opus71, 2665)]
        public void Update2665()
        {
            // RefID is handled before OldRefID.
            UpdateExistingColumn("TraumeUImport", "RefID");
            UpdateExistingColumn("TraumeUImport", "OldRefID");
        }
        [OpusDB(2666, OpusAppVer.Opus71, 2666)]
        public void Update2666()
        {
        }
        [OpusDB(2667, OpusAppVer.Opus71, 2667)]
        public void Update2667()
        {
        }
        [OpusDB(2669, OpusAppVer.Opus71, 2669, OPUS.Main.OpusBuild.General)]
        public void Update2669()
        {
            if (!DM.ObjectExist(ObjectType.Table, "lnkCustomerTbaServiceTypeEmployee", "lnkCustomerTbaServiceTypeEmployee"))
                DM.CreateTable("lnkCustomerTbaServiceTypeEmployee");
        }
        [OpusDB(2670, OpusAppVer.Opus71, 2670)]
        public void Update2670()
        {
        }
        [OpusDB(2606, OpusAppVer.Opus71, 2606)]
        public void Update2606()
        {
            // Each Setting step passes one predefined id with the third argument true. Update2634,
            // Update2638 and Update2657 make the same call for ids 413 through 416.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 411, true);
        }
        [OpusDB(2607, OpusAppVer.Opus71, 2607)]
        public void Update2607()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 412, true);
        }
        [OpusDB(2609, OpusAppVer.Opus71, 2609)]
        public void Update2609()
        {
        }
        [OpusDB(2633, OpusAppVer.Opus71, 2633)]
        public void Update2633()
        {
        }
        [OpusDB(2634, OpusAppVer.Opus71, 2634)]
        public void Update2634()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 413, true);
        }
        [OpusDB(2636, OpusAppVer.Opus71, 2636)]
        public void Update2636()
        {

        }
        [OpusDB(2638, OpusAppVer.Opus71, 2638)]
        public void Update2638()
        {
            // Two Setting ids are handled in one step, 414 before 415.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 414, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 415, true);
        }
        [OpusDB(2657, OpusAppVer.Opus71, 2657)]
        public void Update2657()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 416, true);
        }
        [OpusDB(2668, OpusAppVer.Opus71, 2668, OPUS.Main.OpusBuild.General)]
        public void Update2668()
        {
            // The four table checks run first, so every table they name has been checked or
            // created before SpecialFunctionUpdateTba is called. That call runs on a Supply built
            // the same way as in Update2629.
            if (!DM.ObjectExist(ObjectType.Table, "EhelseCodingSystem", "EhelseCodingSystem"))
                DM.CreateTable("EhelseCodingSystem");
            if (!DM.ObjectExist(ObjectType.Table, "TbaServiceType", "TbaServiceType"))
                DM.CreateTable("TbaServiceType");
            if (!DM.ObjectExist(ObjectType.Table, "lnkTbaBusinessTypeEhelseCodingSystem", "lnkTbaBusinessTypeEhelseCodingSystem"))
                DM.CreateTable("lnkTbaBusinessTypeEhelseCodingSystem");
            if (!DM.ObjectExist(ObjectType.Table, "CustomerTbaServiceType", "CustomerTbaServiceType"))
                DM.CreateTable("CustomerTbaServiceType");

            Supply s = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            s.SpecialFunctionUpdateTba();
        }
    }
}
