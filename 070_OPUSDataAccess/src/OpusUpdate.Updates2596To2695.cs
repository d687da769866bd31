/*
 * Applies numbered schema and data updates to a SQL Server database, with one public method per
 * update number. Each method carries an OpusDB attribute that repeats its number along with an app
 * version and a build value. Most methods create a column, table or index only when DM.ObjectExist
 * returns false for it. Others pass object names to DM's CreateSP, CreateView, CreateIndex or
 * UpdateField, run literal T-SQL through MSSQLDM.ExecuteSQL, call DM.UpdatePreDefValue for
 * predefined settings and permission entities, or hand work to a Supply object built from
 * MSSQLDM.LoginInfo. Several updates act on objects made by lower-numbered ones, such as the
 * BookingNotification, EmailHistory and Settlement tables and the external service row inserted in
 * Update2634.
 */
using System;
using System.Data;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        #region 71 Updates

        /// <summary>
        /// Each of the three Audit columns has its own DM.ObjectExist guard. A database that
        /// already holds one or two of them therefore gets DM.CreateField calls only for the rest.
        /// </summary>
        [OpusDB(2596, OpusAppVer.Opus71, 2596, OPUS.Main.OpusBuild.General)]
        public void Update2596()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Audit", "ConsentURL"))
            {
                DM.CreateField("Audit", "ConsentURL");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Audit", "RecordStartDate"))
            {
                DM.CreateField("Audit", "RecordStartDate");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Audit", "RecordEndDate"))
            {
                DM.CreateField("Audit", "RecordEndDate");
            }
        }

        /// <summary>
        /// Clears the 256 bit on PermissionEntity 14's default and on every Permission row for that
        /// entity, using subtraction. The WHERE test that the bit is set is what keeps the
        /// arithmetic correct: 263 (256 + 7) becomes 7, while a value of 7 is left alone rather
        /// than becoming -249. Rows already cleared no longer match, so running the update a second
        /// time changes nothing.
        /// </summary>
        [OpusDB(2597, OpusAppVer.Opus71, 2597, OPUS.Main.OpusBuild.General)]
        public void Update2597()
        {
            // PermissionEntity.DefaultPermission
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET DefaultPermission = DefaultPermission - 256 WHERE PermissionEntityID = 14 AND (DefaultPermission & 256) = 256");
            // Permission.Permission
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = Permission - 256 WHERE PermissionEntity_ID = 14 AND (Permission & 256) = 256");
        }

        /// <summary>
        /// Seven unconditional DM.CreateSP calls, made in this order. InsertBookingModel and
        /// UpdateBookingModel are passed to DM.CreateSP again in Update2645.
        /// </summary>
        [OpusDB(2598, OpusAppVer.Opus71, 2598, OPUS.Main.OpusBuild.General)]
        public void Update2598()
        {
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("InsertGhostBooking");
            DM.CreateSP("UpdateGhostBooking");
            DM.CreateSP("InsertBookingImport");
        }

        /// <summary>
        /// Acts only when DM.ObjectExist returns true for the column, the reverse of the
        /// CreateField updates. DM.UpdateField runs first and both UserGroup procedures are rebuilt
        /// after it. A database without the column gets none of the three calls.
        /// </summary>
        [OpusDB(2599, OpusAppVer.Opus71, 2599, OPUS.Main.OpusBuild.General)]
        public void Update2599()
        {
            if (DM.ObjectExist(ObjectType.Column, "UserGroup", "Description"))
            {
                DM.UpdateField("UserGroup", "Description");
                DM.CreateSP("InsertUserGroup");
                DM.CreateSP("UpdateUserGroup");
            }
        }

        /// <summary>
        /// Same guarded pattern as Update2599. UpdateEmployee is passed to DM.CreateSP only after
        /// DM.UpdateField has run on the column, and neither call happens when DM.ObjectExist
        /// returns false.
        /// </summary>
        [OpusDB(2600, OpusAppVer.Opus71, 2600, OPUS.Main.OpusBuild.General)]
        public void Update2600()
        {
            if (DM.ObjectExist(ObjectType.Column, "EmployeeActor", "NationalRegistryId"))
            {
                DM.UpdateField("EmployeeActor", "NationalRegistryId");
                DM.CreateSP("UpdateEmployee");
            }
        }



        [OpusDB(2608, OpusAppVer.Opus71, 2608, OPUS.Main.OpusBuild.General)]
        public void Update2608()
        {
            DM.CreateSP("UpdateBusiness");
        }


        /// <summary>
        /// Passes BookingNotification to DM.CreateTable with no DM.ObjectExist guard. Update2635
        /// later deletes rows from this table.
        /// </summary>
        [OpusDB(2610, OpusAppVer.Opus71, 2610, OPUS.Main.OpusBuild.Norway)]
        public void Update2610()
        {
            DM.CreateTable("BookingNotification");
        }

        /// <summary>
        /// The two SePatientActor columns are guarded separately. Createpedstatistics is passed to
        /// DM.CreateSP after both checks, whether or not either column was created.
        /// </summary>
        [OpusDB(2611, OpusAppVer.Opus71, 2611, OPUS.Main.OpusBuild.Sweden)]
        public void Update2611()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "MandatoryAge"))
            {
                DM.CreateField("SePatientActor", "MandatoryAge");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "MandatoryAgeResetDate"))
            {
                DM.CreateField("SePatientActor", "MandatoryAgeResetDate");
            }
            DM.CreateSP("Createpedstatistics");
        }

        /// <summary>
        /// Calls DM.CreateIndex directly, as Update2619 and Update2620 also do. Update2646 and
        /// Update2671 instead first check with ObjectType.Index.
        /// </summary>
        [OpusDB(2617, OpusAppVer.Opus71, 2617, OPUS.Main.OpusBuild.General)]
        public void Update2617()
        {
            DM.CreateIndex("WorkPeriod", "IX_Workperiod_EmployeeID_DeletedID");
        }

        [OpusDB(2618, OpusAppVer.Opus71, 2618, OPUS.Main.OpusBuild.Sweden)]
        public void Update2618()
        {
            DM.CreateView("PriceListView2");
            DM.CreateView("TreatmentInsuranceView3");
        }

        [OpusDB(2619, OpusAppVer.Opus71, 2619, OPUS.Main.OpusBuild.General)]
        public void Update2619()
        {
            DM.CreateIndex("Prices", "IX_Prices_PriceList_GUID_Price_GUID");
        }

        [OpusDB(2620, OpusAppVer.Opus71, 2620, OPUS.Main.OpusBuild.General)]
        public void Update2620()
        {
            DM.CreateIndex("SMS", "IX_SMS_SmsSupplierID_Sent");
        }

        /// <summary>
        /// The body is empty, so this update issues no DM or MSSQLDM call. The same holds for the
        /// other empty Update methods here.
        /// </summary>
        [OpusDB(2625, OpusAppVer.Opus71, 2625, OPUS.Main.OpusBuild.General)]
        public void Update2625()
        {
        }

        [OpusDB(2626, OpusAppVer.Opus71, 2626, OPUS.Main.OpusBuild.General)]
        public void Update2626()
        {
            DM.CreateSP("SelectLicenseProfileXmlIntByLicenseProfileID");
        }

        [OpusDB(2627, OpusAppVer.Opus71, 2627, OPUS.Main.OpusBuild.General)]
        public void Update2627()
        {
        }

        /// <summary>
        /// Each table is created only when DM.ObjectExist with ObjectType.Table returns false. As
        /// in every table check in this file, the table name is passed as both the second and third
        /// arguments. Update2637 later adds the BookingStart column to EmailHistory.
        /// </summary>
        [OpusDB(2628, OpusAppVer.Opus71, 2628, OPUS.Main.OpusBuild.General)]
        public void Update2628()
        {
            if (!DM.ObjectExist(ObjectType.Table, "EmailHistory", "EmailHistory"))
            {
                DM.CreateTable("EmailHistory");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkEmailHistoryFileItem", "lnkEmailHistoryFileItem"))
            {
                DM.CreateTable("lnkEmailHistoryFileItem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkEmailHistoryBooking", "lnkEmailHistoryBooking"))
            {
                DM.CreateTable("lnkEmailHistoryBooking");
            }
        }

        [OpusDB(2629, OpusAppVer.Opus71, 2629, OPUS.Main.OpusBuild.General)]
        public void Update2629()
        {
        }

        [OpusDB(2630, OpusAppVer.Opus71, 2630, OPUS.Main.OpusBuild.General)]
        public void Update2630()
        {
            if (!DM.ObjectExist(ObjectType.Table, "Reconciliation", "Reconciliation"))
            {
                DM.CreateTable("Reconciliation");
            }
        }

        [OpusDB(2631, OpusAppVer.Opus71, 2631, OPUS.Main.OpusBuild.General)]
        public void Update2631()
        {
        }

        [OpusDB(2632, OpusAppVer.Opus71, 2632, OPUS.Main.OpusBuild.Norway)]
        public void Update2632()
        {
            DM.CreateView("CustomerHistoryWithPeriods");
        }



        /// <summary>
        /// Keeps BookingNotification rows only for businesses whose BusinessAPIPermission row has
        /// the permission name given in the query and IsGranted = 1. Their Actor_Id values go into
        /// a table variable, and every other row is deleted. Example: if actors 5 and 9 qualify, a
        /// row with Business_Id 3 is removed. If none qualify, the subquery is empty and NOT IN is
        /// true for every row, so the table is emptied.
        /// </summary>
        [OpusDB(2635, OpusAppVer.Opus71, 2635, OPUS.Main.OpusBuild.Norway)]
        public void Update2635()
        {
            // When at least one business qualifies, rows with a NULL Business_Id survive, because
            // NOT IN then yields unknown for them.
            MSSQLDM.ExecuteSQL(@"DECLARE @businessesThatApprove TABLE (businessId INT) 
            INSERT INTO @businessesThatApprove
            SELECT Actor_Id FROM BusinessAPIPermission WHERE Permission = 'HelseNorge' AND IsGranted = 1
            
            DELETE FROM BookingNotification WHERE Business_Id NOT IN (SELECT * FROM @businessesThatApprove)");
        }


        /// <summary>
        /// Adds BookingStart to EmailHistory, the table created in Update2628, behind the usual
        /// column check.
        /// </summary>
        [OpusDB(2637, OpusAppVer.Opus71, 2637, OPUS.Main.OpusBuild.General)]
        public void Update2637()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmailHistory", "BookingStart"))
            {
                DM.CreateField("EmailHistory", "BookingStart");
            }
        }


        /// <summary>
        /// Replaces the DefaultURL that Update2634 inserted for the same GUID. If no row has that
        /// GUID, the UPDATE matches nothing.
        /// </summary>
        [OpusDB(2639, OpusAppVer.Opus71, 2639, OPUS.Main.OpusBuild.General)]
        public void Update2639()
        {
            var query = "UPDATE ExternalService SET DefaultURL = 'https://optinocrreporting.azurewebsites.net/AccountBalancing.svc' WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8'";
            MSSQLDM.ExecuteSQL(query);
        }

        [OpusDB(2640, OpusAppVer.Opus71, 2640, OPUS.Main.OpusBuild.General)]
        public void Update2640()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedDate"))
            {
                DM.CreateField("ExportedInvoices", "ExportedDate");
            }
        }

        /// <summary>
        /// Overwrites the DisplayFields value of 1031 that Update2634 gave this service row when
        /// inserting it.
        /// </summary>
        [OpusDB(2641, OpusAppVer.Opus71, 2641, OPUS.Main.OpusBuild.General)]
        public void Update2641()
        {
            var query = "UPDATE ExternalService SET DisplayFields = 7 WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8'";
            MSSQLDM.ExecuteSQL(query);
        }

        /// <summary>
        /// DM.UpdateField runs here with no DM.ObjectExist guard. The two booking model procedures
        /// are rebuilt after the field change, as Update2598 also did.
        /// </summary>
        [OpusDB(2645, OpusAppVer.Opus71, 2645, OPUS.Main.OpusBuild.General)]
        public void Update2645()
        {
            DM.UpdateField("BookingModelObject", "BookingModelName");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        /// <summary>
        /// Duplicate link rows are removed before the index named for these two columns is created.
        /// The index is added only when DM.ObjectExist returns false for it.
        /// </summary>
        [OpusDB(2646, OpusAppVer.Opus71, 2646, OPUS.Main.OpusBuild.General)]
        public void Update2646()
        {
            // Fixar upp dubletter
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("WITH cte AS ( ");
            sb.AppendLine("  SELECT Booking_ID, AppointmentNotificationBatch_ID, ");
            // Rows are numbered within each (Booking_ID, AppointmentNotificationBatch_ID) group.
            // For example, three rows for booking 10 in batch 2 get rn 1, 2 and 3. Because the
            // ORDER BY uses the partition columns themselves, which copy gets rn 1 is not fixed.
            sb.AppendLine("  row_number() OVER(PARTITION BY Booking_ID, AppointmentNotificationBatch_ID ORDER BY Booking_ID, AppointmentNotificationBatch_ID) AS [rn] ");
            sb.AppendLine("  FROM lnkBookingNotification ");
            sb.AppendLine(") ");
            // Deleting from the CTE deletes the underlying lnkBookingNotification rows, so rn 2
            // and 3 go and one row per pair remains.
            sb.AppendLine("DELETE FROM cte WHERE rn > 1");
            MSSQLDM.ExecuteSQL(sb.ToString());

            if (!DM.ObjectExist(ObjectType.Index, "lnkBookingNotification", "IX_lnkBookingNotification_Booking_ID_AppointmentNotificationBatch_ID"))
            {
                DM.CreateIndex("lnkBookingNotification", "IX_lnkBookingNotification_Booking_ID_AppointmentNotificationBatch_ID");
            }
        }

        [OpusDB(2647, OpusAppVer.Opus71, 2647, OPUS.Main.OpusBuild.General)]
        public void Update2647()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Betaling", "PaymentLink"))
            {
                DM.CreateField("Betaling", "PaymentLink");
            }
        }

        [OpusDB(2648, OpusAppVer.Opus71, 2648, OPUS.Main.OpusBuild.General)]
        public void Update2648()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "SentDate"))
            {
                DM.CreateField("ExportedInvoiceBatch", "SentDate");
            }
        }

        /// <summary>
        /// Only RegExternalService rows whose URL exactly equals the address Update2634 inserted
        /// are rewritten. A registration whose URL was edited to anything else does not match.
        /// </summary>
        [OpusDB(2649, OpusAppVer.Opus71, 2649, OPUS.Main.OpusBuild.General)]
        public void Update2649()
        {
            var query = "UPDATE RegExternalService SET URL = 'https://optinocrreporting.azurewebsites.net/AccountBalancing.svc' WHERE URL = 'https://optin-ocr-report-dev.azurewebsites.net/AccountBalancing.svc'";
            MSSQLDM.ExecuteSQL(query);
        }

        /// <summary>
        /// Calls DM.UpdatePreDefValue for each predefined PermissionEntity id that has no row in
        /// the database. Ids already present are skipped, so existing rows are left as they are.
        /// </summary>
        [OpusDB(2650, OpusAppVer.Opus71, 2650, OPUS.Main.OpusBuild.General)]
        public void Update2650()
        {
            // Starts as an empty table. If AddPredefines yields no table named PermissionEntity,
            // the loop below runs zero times and nothing changes.
            DataTable permissionEntityTable = new DataTable();
            OpusDBPredef predefinedData = new OpusDBPredef(MSSQLDM.DB);
            foreach (DataTable lTable in predefinedData.AddPredefines())
            {
                // The name match is exact, and the break keeps the first matching table only.
                if (lTable.TableName == "PermissionEntity")
                {
                    permissionEntityTable = lTable;
                    break;
                }
            }
            int lRowsAffected = 0;
            string lLastException = "";
            for (int i = 0; i < permissionEntityTable.Rows.Count; i++)
            {
                // This is an unboxing cast, so a PermissionEntityId value stored as anything other
                // than Int32, including DBNull, throws InvalidCastException and stops the update.
                int permissionEntityId = (int)permissionEntityTable.Rows[i]["PermissionEntityId"];
                // The id comes from an int, so the formatted SQL holds just a number. For example,
                // id 213 gives "DECLARE @PermissionEntityID INT = 213;" followed by the COUNT(*)
                // query.
                string query = string.Format("DECLARE @PermissionEntityID INT = {0}; SELECT COUNT(*) FROM PermissionEntity WHERE PermissionEntityID = @PermissionEntityID;", permissionEntityId.ToString());
                // Använd ExecuteSQLScalar eftersom vi slänger alla resultat utom det första, redan här.
                var result = MSSQLDM.ExecuteSQLScalar(query, ref lRowsAffected, ref lLastException);
                // SQL Server's COUNT(*) returns an int, which matches the unboxing cast. A result
                // of 0 means the id is absent, so DM.UpdatePreDefValue is called for it with true.
                if ((int)result == 0)
                {
                    DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], permissionEntityId, true);
                }
            }
        }

        [OpusDB(2651, OpusAppVer.Opus71, 2651, OPUS.Main.OpusBuild.General)]
        public void Update2651()
        {
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "ManualStart"))
            {
                DM.CreateField("XRaySettings", "ManualStart");
            }
        }
        
        /// <summary>
        /// Writes to both tables for this GUID: DisplayFields and an empty DefaultURL on
        /// ExternalService, then an empty URL on every RegExternalService row. If no row has the
        /// GUID, each UPDATE changes nothing.
        /// </summary>
        [OpusDB(2655, OpusAppVer.Opus71, 2655, OPUS.Main.OpusBuild.General)]
        public void Update2655()
        {
            var queryDisplayFields = "UPDATE ExternalService SET DisplayFields = 6, DefaultURL = '' WHERE ExternalServiceGUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
            MSSQLDM.ExecuteSQL(queryDisplayFields);
            var queryURL = "UPDATE RegExternalService SET URL = '' WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
            MSSQLDM.ExecuteSQL(queryURL);
        }

        /// <summary>
        /// Uses the same GUID as Update2655. Every RegExternalService row for it receives the same
        /// UserName.
        /// </summary>
        [OpusDB(2656, OpusAppVer.Opus71, 2656, OPUS.Main.OpusBuild.Norway)]
        public void Update2656()
        {
            var query = "UPDATE ExternalService SET Description = 'Create admin user in FM' WHERE ExternalServiceGUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
            MSSQLDM.ExecuteSQL(query);
            query = "UPDATE RegExternalService SET UserName = 'OpusFM' WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
            MSSQLDM.ExecuteSQL(query);
        }


        [OpusDB(2658, OpusAppVer.Opus71, 2658, OPUS.Main.OpusBuild.General)]
        public void Update2658()
        {
        }
        [OpusDB(2659, OpusAppVer.Opus71, 2659, OPUS.Main.OpusBuild.General)]
        public void Update2659()
        {
        }

        [OpusDB(2663, OpusAppVer.Opus71, 2663, OPUS.Main.OpusBuild.General)]
        public void Update2663()
        {
            // PropNB has been used instead of PropName since the first releases of 7.1 because PropName was specified as BLOB type in xml file. 
            // Now when changing PropName to continue working, we need to delete the old index referring to PropNB first, and recreate in xml file.

            if (DM.ObjectExist(ObjectType.Column, "HealthProp", "PropNB"))
            {
                // The same index name is used in the delete and the create, so both calls must
                // change together if the index is renamed.
                DM.DeleteIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
                DM.UpdateField("HealthProp", "PropNB");
                DM.CreateIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
            }
        }

        [OpusDB(2664, OpusAppVer.Opus71, 2664, OPUS.Main.OpusBuild.General)]
        public void Update2664()
        {
            // PropNB has been used instead of PropName since the first releases of 7.1 because PropName was specified as BLOB type in xml file. 
            // When changing PropName we need to update SP to work as intended.

            if (DM.ObjectExist(ObjectType.Column, "HealthProp", "PropNB"))
            {
                // Uses the same PropNB check as Update2663, so both procedures are rebuilt only
                // where that column exists.
                DM.CreateSP("InsertHealthProp");
                DM.CreateSP("UpdateHealthProp");
            }
        }

        [OpusDB(2665, OpusAppVer.Opus71, 2665, OPUS.Main.OpusBuild.General)]
        public void Update2665()
        {
            // Both columns go through this class's UpdateExistingColumn helper, with the table
            // name and column name as its two arguments, RefID first.
            UpdateExistingColumn("TraumeUImport", "RefID");
            UpdateExistingColumn("TraumeUImport", "OldRefID");
        }

        [OpusDB(2666, OpusAppVer.Opus71, 2666, OPUS.Main.OpusBuild.General)]
        public void Update2666()
        {
        }

        [OpusDB(2667, OpusAppVer.Opus71, 2667, OPUS.Main.OpusBuild.General)]
        public void Update2667()
        {
        }


        /// <summary>
        /// Uses the usual table guard. Update2668 creates the TbaServiceType and
        /// CustomerTbaServiceType tables whose names this link table combines.
        /// </summary>
        [OpusDB(2669, OpusAppVer.Opus71, 2669, OPUS.Main.OpusBuild.Norway)]
        public void Update2669()
        {
            if (!DM.ObjectExist(ObjectType.Table, "lnkCustomerTbaServiceTypeEmployee", "lnkCustomerTbaServiceTypeEmployee"))
            {
                DM.CreateTable("lnkCustomerTbaServiceTypeEmployee");
            }
        }

        [OpusDB(2670, OpusAppVer.Opus71, 2670, OPUS.Main.OpusBuild.General)]
        public void Update2670()
        {
        }

        /// <summary>
        /// The same table and index name pair is passed to DM.ObjectExist and to DM.CreateIndex, so
        /// the index is created only when the check returns false.
        /// </summary>
        [OpusDB(2671, OpusAppVer.Opus71, 2671, OPUS.Main.OpusBuild.General)]
        public void Update2671()
        {
            if (!DM.ObjectExist(ObjectType.Index, "EcoExportItem", "IX_EcoExportItem_Exported_ID_INC_EcoExport_ID"))
            {
                DM.CreateIndex("EcoExportItem", "IX_EcoExportItem_Exported_ID_INC_EcoExport_ID");
            }
        }

        [OpusDB(2672, OpusAppVer.Opus71, 2672, OPUS.Main.OpusBuild.General)]
        public void Update2672()
        {
        }

        /// <summary>
        /// SettlementFiles is deleted only when DM.ObjectExist returns true for it. Settlement is
        /// then passed to DM.CreateTable without a guard, and Update2674 adds ProcessStatus to it.
        /// </summary>
        [OpusDB(2673, OpusAppVer.Opus71, 2673, OPUS.Main.OpusBuild.General)]
        public void Update2673()
        {
            if (DM.ObjectExist(ObjectType.Table, "SettlementFiles", "SettlementFiles"))
            {
                DM.DeleteTable("SettlementFiles");
            }

            DM.CreateTable("Settlement");
        }

        [OpusDB(2674, OpusAppVer.Opus71, 2674, OPUS.Main.OpusBuild.General)]
        public void Update2674()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Settlement", "ProcessStatus"))
            {
                DM.CreateField("Settlement", "ProcessStatus");
            }
        }

        /// <summary>
        /// Renumbers the standard health field with code 1540 to 1005 and moves its HealthProp rows
        /// along with it. The IF EXISTS test makes a second run do nothing, since no standard field
        /// then has code 1540. Update2687 later sets Priority on code 1005.
        /// </summary>
        [OpusDB(2675, OpusAppVer.Opus71, 2675, OPUS.Main.OpusBuild.Norway)]
        public void Update2675()
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("DECLARE @NewCode INT = 1005;");
            sb.AppendLine("DECLARE @OldCode INT = 1540;");
            sb.AppendLine("IF EXISTS (SELECT HealthFieldID From HealthField WHERE Code = @OldCode AND IsStandard = 1)");
            sb.AppendLine("BEGIN");
            // The id must be read before the HealthField UPDATE, because afterwards no row would
            // match Code = @OldCode. If several standard fields have code 1540, all of them are
            // renumbered, but HealthProp rows follow only the one picked by TOP 1.
            sb.AppendLine("  DECLARE @HealthFieldID INT = (SELECT TOP 1 HealthFieldID From HealthField WHERE Code = @OldCode AND IsStandard = 1);");
            sb.AppendLine("  UPDATE HealthField SET Code = @NewCode WHERE Code = @OldCode AND IsStandard = 1;");
            sb.AppendLine("  UPDATE HealthProp SET PropCode = @NewCode WHERE PropCode = @OldCode AND HealthField_ID = @HealthFieldID;");
            sb.AppendLine("END");
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        [OpusDB(2681, OpusAppVer.Opus71, 2681, OPUS.Main.OpusBuild.General)]
        public void Update2681()
        {
        }

        /// <summary>
        /// First calls DM.UpdatePreDefValue for the eInvoiceReminderInterest entity, then adds one
        /// Permission row for the user group with this GUID. The insert runs only when exactly one
        /// UserGroup row has that GUID and no Permission row yet pairs it with entity 213, so a
        /// second run adds no duplicate. 213 and 32 are written literally in the SQL.
        /// </summary>
        [OpusDB(2682, OpusAppVer.Opus71, 2682, OPUS.Main.OpusBuild.Sweden)]
        public void Update2682()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eInvoiceReminderInterest, true);
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("DECLARE @AdminGroup INT = (SELECT COUNT(*) FROM UserGroup WHERE UserGroupGUID = '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC');");
            sb.AppendLine("DECLARE @PermissionCount INT = (SELECT COUNT(*) FROM Permission WHERE PermissionEntity_ID = 213 AND UserGroup_GUID = '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC');");
            sb.AppendLine("IF @AdminGroup = 1 AND @PermissionCount = 0");
            sb.AppendLine("BEGIN");
            sb.AppendLine("  INSERT INTO Permission (PermissionEntity_ID, UserGroup_GUID, Permission) VALUES (213, '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC', 32 );");
            sb.AppendLine("END");
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// Only the column creation is guarded. The Patient view and both PatientFi procedures are
        /// rebuilt unconditionally after it.
        /// </summary>
        [OpusDB(2683, OpusAppVer.Opus71, 2683, OPUS.Main.OpusBuild.Finland)]
        public void Update2683()
        {
            if(!DM.ObjectExist(ObjectType.Column, "FiPatientActor", "DataReleaseToGuardian"))
            {
                DM.CreateField("FiPatientActor", "DataReleaseToGuardian");
            }
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientFi");
            DM.CreateSP("UpdatePatientFi");
        }

        [OpusDB(2684, OpusAppVer.Opus71, 2684, OPUS.Main.OpusBuild.General)]
        public void Update2684()
        {
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "Username"))
            {
                DM.CreateField("XRaySettings", "Username");
            }
            
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "Password"))
            {
                DM.CreateField("XRaySettings", "Password");
            }

            // This needs the Username and Password columns, so it runs after the two guarded
            // CreateField calls. SQL Server evaluates each SET right-hand side from the row's
            // values before the update, so Cmd and DB are copied before they are blanked in the
            // same statement.
            this.MSSQLDM.ExecuteSQL("UPDATE XRaySettings SET Username = Cmd, Password = DB, Cmd = '', DB = '' WHERE Name = 'Trios'");
        }

        [OpusDB(2685, OpusAppVer.Opus71, 2685, OPUS.Main.OpusBuild.General)]
        public void Update2685()
        {
        }

        [OpusDB(2686, OpusAppVer.Opus71, 2686, OPUS.Main.OpusBuild.General)]
        public void Update2686()
        {
        }

        /// <summary>
        /// Applies to every HealthField with code 1005, the code Update2675 assigns. Unlike that
        /// update, this one does not filter on IsStandard.
        /// </summary>
        [OpusDB(2687, OpusAppVer.Opus71, 2687, OPUS.Main.OpusBuild.Norway)]
        public void Update2687()
        {
            MSSQLDM.ExecuteSQL("UPDATE HealthField SET Priority = 0 WHERE Code = 1005");
        }



        [OpusDB(2690, OpusAppVer.Opus71, 2690, OPUS.Main.OpusBuild.General)]
        public void Update2690()
        {
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "Hyphen"))
            {
                DM.CreateField("XRaySettings", "Hyphen");
            }
        }

        [OpusDB(2691, OpusAppVer.Opus71, 2691, OPUS.Main.OpusBuild.General)]
        public void Update2691()
        {
        }

        /// <summary>
        /// Inserts the ExternalService row and its RegExternalService registration for this GUID,
        /// each only when COUNT finds no existing row. The two checks are independent, so a
        /// database that already has the service but no registration gets just the registration.
        /// The registration has NULL Business_ID, Employee_ID and User_ID, and Active = 1.
        /// </summary>
        [OpusDB(2694, OpusAppVer.Opus71, 2694, OPUS.Main.OpusBuild.Norway)]
        public void Update2694()
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '533E846A-178E-47BB-93A7-49FD2AFB09D2') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            sb.AppendLine("VALUES ('533E846A-178E-47BB-93A7-49FD2AFB09D2', 'PayEx', 18, 1, 1031, 'https://stage-evc.payex.com/MediPay/AddData', 'PayEx Web Service')");
            sb.AppendLine("END ");
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '533E846A-178E-47BB-93A7-49FD2AFB09D2') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, Active)");
            sb.AppendLine("VALUES ('533E846A-178E-47BB-93A7-49FD2AFB09D2', NULL, NULL, NULL, 'https://stage-evc.payex.com/MediPay/AddData', 1)");
            sb.AppendLine("END ");
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        [OpusDB(2695, OpusAppVer.Opus71, 2695, OPUS.Main.OpusBuild.General)]
        public void Update2695()
        {
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "FileName"))
            {
                DM.CreateField("InvoicePaymentFile", "FileName");
            }

            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "ReadStatus"))
            {
                DM.CreateField("InvoicePaymentFile", "ReadStatus");
            }
        }

        #endregion

        [OpusDB(2689, OpusAppVer.Opus71, 2689, OPUS.Main.OpusBuild.General)]
        public void Update2689()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.ViewBookingStatuses, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.ViewBookingStatusHistory, true);
        }

        /// <summary>
        /// DBCulture goes to the Supply constructor, and the initializer then assigns the same
        /// LoginInfo. Both are set before SpecialFunctionUpdateICD10 is called.
        /// </summary>
        [OpusDB(2688, OpusAppVer.Opus71, 2688, OPUS.Main.OpusBuild.General)]
        public void Update2688()
        {
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            oSupply.SpecialFunctionUpdateICD10();
        }

        /// <summary>
        /// All four tables are created, each only where DM.ObjectExist returns false, before
        /// SpecialFunctionUpdateTba runs. That call therefore comes after the table steps whatever
        /// state the database started in.
        /// </summary>
        [OpusDB(2668, OpusAppVer.Opus71, 2668, OPUS.Main.OpusBuild.Norway)]
        public void Update2668()
        {
            if (!DM.ObjectExist(ObjectType.Table, "EhelseCodingSystem", "EhelseCodingSystem"))
            {
                DM.CreateTable("EhelseCodingSystem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "TbaServiceType", "TbaServiceType"))
            {
                DM.CreateTable("TbaServiceType");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkTbaBusinessTypeEhelseCodingSystem", "lnkTbaBusinessTypeEhelseCodingSystem"))
            {
                DM.CreateTable("lnkTbaBusinessTypeEhelseCodingSystem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "CustomerTbaServiceType", "CustomerTbaServiceType"))
            {
                DM.CreateTable("CustomerTbaServiceType");
            }
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
            oSupply.SpecialFunctionUpdateTba();
        }

        [OpusDB(2657, OpusAppVer.Opus71, 2657, OPUS.Main.OpusBuild.General)]
        public void Update2657()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.DisableAutoLogout, true);
        }

        [OpusDB(2638, OpusAppVer.Opus71, 2638, OPUS.Main.OpusBuild.General)]
        public void Update2638()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.Auto_classic, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.Auto_material, true);
        }

        /// <summary>
        /// Same Supply setup as Update2688, here followed by SpecialFunctionUpdateNoBehForm.
        /// </summary>
        [OpusDB(2636, OpusAppVer.Opus71, 2636, OPUS.Main.OpusBuild.General)]
        public void Update2636()
        {
            Supply oSupply = new Supply(MSSQLDM.LoginInfo.DBCulture)
                                 {
                                     LoginInfo = MSSQLDM.LoginInfo
                                 };
            oSupply.SpecialFunctionUpdateNoBehForm();
        }

        /// <summary>
        /// Registers the service row that Update2639, Update2641 and Update2649 later adjust. The
        /// ExternalService and RegExternalService rows are each inserted only when none exists for
        /// the GUID. The setting call then runs whether or not either insert did.
        /// </summary>
        [OpusDB(2634, OpusAppVer.Opus71, 2634, OPUS.Main.OpusBuild.General)]
        public void Update2634()
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            sb.AppendLine("VALUES ('68D66499-72E6-4B23-9FE6-15D9ECCC61F8', 'Optin', 16, 1, 1031, 'https://optin-ocr-report-dev.azurewebsites.net/AccountBalancing.svc', 'Optin Web Service')");
            sb.AppendLine("END ");
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, Active)");
            sb.AppendLine("VALUES ('68D66499-72E6-4B23-9FE6-15D9ECCC61F8', NULL, NULL, NULL, 'https://optin-ocr-report-dev.azurewebsites.net/AccountBalancing.svc', 1)");
            sb.AppendLine("END ");
            MSSQLDM.ExecuteSQL(sb.ToString());
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.DisableMouseWheelOnInputControls, true);
        }

        /// <summary>
        /// Repeats the two social insurance calls of Update2609 on a new Supply, then repoints
        /// Treatment.Insurance_Guid values. Each UPDATE moves rows from the GUID in its WHERE
        /// clause to the GUID in its SET clause.
        /// </summary>
        [OpusDB(2633, OpusAppVer.Opus71, 2633, OPUS.Main.OpusBuild.General)]
        public void Update2633()
        {
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture)
                                 {
                                     LoginInfo = this.MSSQLDM.LoginInfo
                                 };
            oSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.SocialInsurance);
            oSupply.SpecialFunctionUpdateSocialInsuranceOffices();

            // The statements run one at a time in order. No GUID set by one of them appears in any
            // WHERE clause, so a row changed by one statement is never matched again by another.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{1F458CAB-45FD-4BFA-B90A-1C722ACB1F20}' Where Insurance_Guid='{9939F20E-0027-4386-921F-AB46BAA391E1}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{96038F67-11B9-40FE-A5F6-FF73C357D882}' Where Insurance_Guid='{30092350-FF2A-4811-8D55-5DBB823DF81B}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2BA8D03B-9182-441C-B36D-8A1361B49509}' Where Insurance_Guid='{785EC36A-044D-4D74-A948-47CBCBB92A55}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{5DC254A3-1E89-4D1C-92CC-2CEBEB9D4536}' Where Insurance_Guid='{686631FF-D5D6-4A93-8F29-A929335E3E00}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2BA8D03B-9182-441C-B36D-8A1361B49509}' Where Insurance_Guid='{785EC36A-044D-4D74-A948-47CBCBB92A55}'");
        }

        /// <summary>
        /// Both calls share one Supply. The SocialInsurance-option update runs before the offices
        /// update.
        /// </summary>
        [OpusDB(2609, OpusAppVer.Opus71, 2609, OPUS.Main.OpusBuild.General)]
        public void Update2609()
        {
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture)
                                 {
                                     LoginInfo = this.MSSQLDM.LoginInfo
                                 };
            oSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.SocialInsurance);
            oSupply.SpecialFunctionUpdateSocialInsuranceOffices();
        }

        [OpusDB(2607, OpusAppVer.Opus71, 2607, OPUS.Main.OpusBuild.General)]
        public void Update2607()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.ViewCourseHistory, true);
        }

        [OpusDB(2606, OpusAppVer.Opus71, 2606, OPUS.Main.OpusBuild.General)]
        public void Update2606()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.ViewCourses, true);
        }
    }
}
