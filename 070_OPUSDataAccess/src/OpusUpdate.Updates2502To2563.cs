/*
 * Each method applies one database schema or data step and carries an OpusDB attribute whose
 * number matches its name, some with OpusBuild.General added. Most steps add a column only when
 * ObjectExist reports it missing, then rebuild the views or stored procedures named after it.
 * Other steps run raw SQL through MSSQLDM.ExecuteSQL or pass values to UpdatePreDefValue. The
 * methods keep no state of their own, but several depend on the database left by earlier steps.
 * For example, Update2556 copies and then drops the PRIVILIXService columns that Update2551 adds,
 * and Update2539 updates the service row that Update2517 may delete.
 */
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Text;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {



























        [OpusDB(2502, OpusAppVer.Opus71, 2502)]
        public void Update2502()
        {
            // SettingType is set to 1 first, and then every RegSetting row with Setting_ID 388 is
            // deleted. Neither statement fails when no row matches, so a database without that
            // setting passes through both lines unchanged.
            MSSQLDM.ExecuteSQL("UPDATE Setting SET SettingType = 1 WHERE SettingID = 388");
            MSSQLDM.ExecuteSQL("DELETE FROM RegSetting WHERE Setting_ID = 388");
        }

        [OpusDB(2507, OpusAppVer.Opus71, 2507)]
        public void Update2507()
        {
            // Each statement targets one fixed TreatmentGUID, sets Insurance2_GUID to a fixed
            // value and clears Insurance3_GUID. A TreatmentGUID that is not in Treatment just
            // updates zero rows.
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = '1B086FD6-FBAC-4773-84FD-810A5876019F', Insurance3_GUID = NULL WHERE TreatmentGUID = '3B3646C9-A971-4D86-B4F1-2C535F9A61D3'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = 'E568862F-2762-4342-AB3C-9A43F1B93CF2', Insurance3_GUID = NULL WHERE TreatmentGUID = 'C2BA2C90-ABBA-4688-B4E7-6E3746585808'");
        }

        [OpusDB(2508, OpusAppVer.Opus71, 2508)]
        public void Update2508()
        {
        }

        [OpusDB(2509, OpusAppVer.Opus71, 2509)]
        public void Update2509()
        {
            // The enum member is passed through GetHashCode, which for an int-based enum equals
            // its numeric value. Update2524, Update2526 and Update2528 pass literal numbers
            // instead.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.HealthAssessment.GetHashCode(), true);
        }

        [OpusDB(2510, OpusAppVer.Opus71, 2510, OPUS.Main.OpusBuild.General)]
        public void Update2510()
        {
           // CreateField is reached only when ObjectExist returns false for the table and column.
           // Running this step against a database that already has JournalEArchiveFi.Surface
           // therefore adds nothing, and the same guard recurs throughout this class.
           if (!DM.ObjectExist(ObjectType.Column, "JournalEArchiveFi", "Surface"))
               DM.CreateField("JournalEArchiveFi", "Surface");
        }

        [OpusDB(2511, OpusAppVer.Opus71, 2511, OPUS.Main.OpusBuild.General)]
        public void Update2511()
        {
        }

        [OpusDB(2512, OpusAppVer.Opus71, 2512)]
        public void Update2512()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "NationalRegistryId"))
                DM.CreateField("EmployeeActor", "NationalRegistryId");

            // The two views and two procedures are built on every run, without a guard, and only
            // after the column step, so they run against an EmployeeActor table that already has
            // NationalRegistryId.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(2513, OpusAppVer.Opus71, 2513, OPUS.Main.OpusBuild.General)]
        public void Update2513()
        {
            // The three guarded columns are added before the Patient view is built. Update2545
            // adds matching columns to CustomerHistory and builds the Patient view again.
            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "Description"))
                DM.CreateField("AnnouncementArea", "Description");

            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "ImportedFromPRIVILIX"))
                DM.CreateField("NoPatientActor", "ImportedFromPRIVILIX");

            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "SchoolDistrictDescription"))
                DM.CreateField("NoPatientActor", "SchoolDistrictDescription");

            DM.CreateView("Patient");
        }

        [OpusDB(2514, OpusAppVer.Opus71, 2514)]
        public void Update2514()
        {
            // Unlike the column additions elsewhere, this call has no ObjectExist guard in front
            // of it. It goes through a helper of this class with the table name first and the
            // column name second.
            UpdateExistingColumn("InvoicePaymentRecord", "CustomerAddress");
        }

        [OpusDB(2515, OpusAppVer.Opus71, 2515)]
        public void Update2515()
        {
            // Update2553 calls CreateSP for this same procedure name again, so a database that
            // runs both steps has it built twice.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        [OpusDB(2516, OpusAppVer.Opus71, 2516, OPUS.Main.OpusBuild.General)]
        public void Update2516()
        {
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(2517, OpusAppVer.Opus71, 2517, OPUS.Main.OpusBuild.General)]
        public void Update2517()
        {
            StringBuilder sql = new StringBuilder();
            // The scalar subquery yields NULL when no RegSetting row has Setting_ID 27, so the
            // comparison is not true and nothing is deleted. If several rows match, SQL Server
            // raises an error for a subquery returning more than one value.
            sql.AppendLine("IF (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27) = 1 ");
            sql.AppendLine("BEGIN ");
            sql.AppendLine("    -- Delete if private sector ");
            // The RegExternalService rows are deleted first, so none of them still points at the
            // ExternalService row when that row is removed.
            sql.AppendLine("    DELETE FROM RegExternalService WHERE ExternalService_GUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356' ");
            sql.AppendLine("    DELETE FROM ExternalService WHERE ExternalServiceGUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356' ");
            sql.AppendLine("END ");

            MSSQLDM.ExecuteSQL(sql.ToString());
        }

        [OpusDB(2518, OpusAppVer.Opus71, 2518, OPUS.Main.OpusBuild.General)]
        public void Update2518()
        {
            // A column that exists is dropped first, which discards its current values.
            if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "ScheduledTime"))
                DM.DeleteField("PRIVILIXService", "ScheduledTime");

            // After a successful drop this check finds no column, so the create runs on both paths
            // and the step ends with a newly created ScheduledTime.
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "ScheduledTime"))
                DM.CreateField("PRIVILIXService", "ScheduledTime");
        }

        [OpusDB(2519, OpusAppVer.Opus71, 2519)]
        public void Update2519()
        {
        }


        [OpusDB(2521, OpusAppVer.Opus71, 2521, OPUS.Main.OpusBuild.General)]
        public void Update2521()
        {

        }

        [OpusDB(2522, OpusAppVer.Opus71, 2522)]
        public void Update2522()
        {
            // Each column is checked and added on its own, so a database that already has one of
            // the two gets only the other.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PhoneMobile"))
                DM.CreateField("CustomerHistory", "Guardian1PhoneMobile");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PhoneMobile"))
                DM.CreateField("CustomerHistory", "Guardian2PhoneMobile");
        }

        [OpusDB(2523, OpusAppVer.Opus71, 2523)]
        public void Update2523()
        {
            // Four independent guards: any subset of these columns already present is skipped, and
            // the missing ones are added in this order.
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianFirstName"))
                DM.CreateField("Announcement", "GuardianFirstName");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2FirstName"))
                DM.CreateField("Announcement", "Guardian2FirstName");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianLastName"))
                DM.CreateField("Announcement", "GuardianLastName");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2LastName"))
                DM.CreateField("Announcement", "Guardian2LastName");
        }

        [OpusDB(2524, OpusAppVer.Opus71, 2524, OPUS.Main.OpusBuild.General)]
        public void Update2524()
        {
            // The Setting table is looked up by name in PreDefinedDataTables and passed with 403
            // and true. Update2526 makes the same call with 404.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 403, true);
        }

        [OpusDB(2525, OpusAppVer.Opus71, 2525, OPUS.Main.OpusBuild.General)]
        public void Update2525()
        {
            StringBuilder sql = new StringBuilder();
            // The existing service row and its RegExternalService rows are removed before the
            // insert below, so running the step again does not create a second row with the same
            // GUID. When setting 27 is not 2, the row is removed and not recreated.
            sql.AppendLine("IF (SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072') > 0 ");
            sql.AppendLine("BEGIN ");
            sql.AppendLine("    --- Delete existing SSB service ");
            sql.AppendLine("    DELETE FROM RegExternalService WHERE ExternalService_GUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072' ");
            sql.AppendLine("    DELETE FROM ExternalService WHERE ExternalServiceGUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072' ");
            sql.AppendLine("END ");
            // As in Update2517, a missing Setting_ID 27 row yields NULL here, which skips both
            // inserts.
            sql.AppendLine("IF (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27) = 2 ");
            sql.AppendLine("BEGIN ");
            sql.AppendLine("    --- Create new SSB service if public sector");
            sql.AppendLine("    INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description) VALUES ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'SSB', 13, 0, 1, 'http://data.ssb.no/api/klass/v1/classifications/131/codesAt?date=', 'SSB API') ");
            sql.AppendLine("    INSERT INTO RegExternalService (ExternalService_GUID, URL, Active) VALUES ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'http://data.ssb.no/api/klass/v1/classifications/131/codesAt?date=', 1) ");
            sql.AppendLine("END ");

            MSSQLDM.ExecuteSQL(sql.ToString());
        }

        [OpusDB(2526, OpusAppVer.Opus71, 2526)]
        public void Update2526()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 404, true);
        }

        [OpusDB(2527, OpusAppVer.Opus71, 2527, OPUS.Main.OpusBuild.General)]
        public void Update2527()
        {
            StringBuilder sql = new StringBuilder();
            // Example: a Journal row with ID 5 joined to a JrLocked row with DentalRecord_ID 5 and
            // Fordeling 'N' gets Fordeling 'N'. Journal rows with no JrLocked row, or only
            // JrLocked rows with another value, are left as they are.
            sql.AppendLine("UPDATE Jour ");
            sql.AppendLine("    SET Jour.Fordeling = JrLock.Fordeling ");
            sql.AppendLine("FROM Journal AS Jour ");
            sql.AppendLine("    INNER JOIN JrLocked AS JrLock ON Jour.ID = JrLock.DentalRecord_ID ");
            sql.AppendLine("WHERE JrLock.Fordeling = 'N' ");

            MSSQLDM.ExecuteSQL(sql.ToString());
        }

        [OpusDB(2528, OpusAppVer.Opus71, 2528, OPUS.Main.OpusBuild.General)]
        public void Update2528()
        {
            // This has the same call shape as Update2509, here with the literal 124 instead of an
            // enum value.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 124, true);
        }

        [OpusDB(2529, OpusAppVer.Opus71, 2529)]
        public void Update2529()
        {
            // These two columns sit beside the guardian name columns added to Announcement in
            // Update2523.
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianToRemove"))
                DM.CreateField("Announcement", "GuardianToRemove");
        
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2ToRemove"))
                DM.CreateField("Announcement", "Guardian2ToRemove");
        }

        [OpusDB(2530, OpusAppVer.Opus71, 2530, OPUS.Main.OpusBuild.General)]
        public void Update2530()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AutoDeleteGuardians"))
                DM.CreateField("PRIVILIXService", "AutoDeleteGuardians");
        }

        [OpusDB(2531, OpusAppVer.Opus71, 2531)]
        public void Update2531()
        {
            // ConsentToMarketing is added to both PatientActor and CustomerHistory before the view
            // and the two procedures are built.
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "ConsentToMarketing"))
                DM.CreateField("PatientActor", "ConsentToMarketing");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "ConsentToMarketing"))
                DM.CreateField("CustomerHistory", "ConsentToMarketing");

            DM.CreateView("BPatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(2532, OpusAppVer.Opus71, 2532, OPUS.Main.OpusBuild.General)]
        public void Update2532()
        {
            // This completes the NoPatientActor columns begun in Update2513. Update2546 later
            // filters on SchoolDistrictArea together with ImportedFromPRIVILIX.
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "SchoolDistrictArea"))
                DM.CreateField("NoPatientActor", "SchoolDistrictArea");
        }

        [OpusDB(2533, OpusAppVer.Opus71, 2533)]
        public void Update2533()
        {
            DM.CreateSP("SelectHealthFullByID");
        }

        [OpusDB(2539, OpusAppVer.Opus71, 2539, OPUS.Main.OpusBuild.General)]
        public void Update2539()
        {
            // This targets the same ExternalServiceGUID that Update2517 deletes when setting 27 is
            // 1. On such a database this statement updates zero rows.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 7 WHERE ExternalServiceGUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356'");
        }

        [OpusDB(2545, OpusAppVer.Opus71, 2545, OPUS.Main.OpusBuild.General)]
        public void Update2545()
        {
            // This mirrors on CustomerHistory the three NoPatientActor columns added in Update2513
            // and Update2532, then builds the Patient view again.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "ImportedFromPRIVILIX"))
                DM.CreateField("CustomerHistory", "ImportedFromPRIVILIX");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "SchoolDistrictArea"))
                DM.CreateField("CustomerHistory", "SchoolDistrictArea");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "SchoolDistrictDescription"))
                DM.CreateField("CustomerHistory", "SchoolDistrictDescription");

            DM.CreateView("Patient");
        }

        [OpusDB(2546, OpusAppVer.Opus71, 2546, OPUS.Main.OpusBuild.General)]
        public void Update2546()
        {
            // Only rows imported from PRIVILIX that already have a SchoolDistrictArea lose their
            // School_ID. Rows where ImportedFromPRIVILIX is 0 or NULL are untouched. The patient
            // procedures are recreated after this data change.
            MSSQLDM.ExecuteSQL("UPDATE NoPatientActor SET School_ID = NULL WHERE ImportedFromPRIVILIX = 1 AND SchoolDistrictArea IS NOT NULL");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2547, OpusAppVer.Opus71, 2547)]
        public void Update2547()
        {
            // The guarded column comes before the BookingModel view and its insert and update
            // procedures, which are built on every run.
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "OnlineDescription"))
                DM.CreateField("BookingModelObject", "OnlineDescription");

            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        [OpusDB(2548, OpusAppVer.Opus71, 2548, OPUS.Main.OpusBuild.General)]
        public void Update2548()
        {

        }

        [OpusDB(2549, OpusAppVer.Opus71, 2549)]
        public void Update2549()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        [OpusDB(2550, OpusAppVer.Opus71, 2550)]
        public void Update2550()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "ImportUser_Id"))
                DM.CreateField("Announcement", "ImportUser_Id");
        }

        [OpusDB(2551, OpusAppVer.Opus71, 2551, OPUS.Main.OpusBuild.General)]
        public void Update2551()
        {
            // Update2556 copies these two columns into EnableFullSync and FullSyncDate and then
            // drops them, so they exist only between these two steps.
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AutoResync"))
                DM.CreateField("PRIVILIXService", "AutoResync");
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AutoResyncDate"))
                DM.CreateField("PRIVILIXService", "AutoResyncDate");
        }

        [OpusDB(2552, OpusAppVer.Opus71, 2552, OPUS.Main.OpusBuild.General)]
        public void Update2552()
        {
            // ImportNewPatients has to exist before Update2556, which clears FullSyncDate on rows
            // where it is 1.
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "ImportNewPatients"))
                DM.CreateField("PRIVILIXService", "ImportNewPatients");
        }

        [OpusDB(2553, OpusAppVer.Opus71, 2553)]
        public void Update2553()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        [OpusDB(2554, OpusAppVer.Opus71, 2554, OPUS.Main.OpusBuild.General)]
        public void Update2554()
        {
            // This is the same procedure built in Update2546.
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2555, OpusAppVer.Opus71, 2555)]
        public void Update2555()
        {
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
        }

        [OpusDB(2556, OpusAppVer.Opus71, 2556, OPUS.Main.OpusBuild.General)]
        public void Update2556()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "EnableFullSync"))
                DM.CreateField("PRIVILIXService", "EnableFullSync");
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "FullSyncDate"))
                DM.CreateField("PRIVILIXService", "FullSyncDate");

            // This copy must run after the new columns are added and before the old ones are
            // dropped. In any other order the AutoResync and AutoResyncDate values would be lost.
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET EnableFullSync = AutoResync");
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET FullSyncDate = AutoResyncDate");
            // Rows with ImportNewPatients = 1 get no FullSyncDate. All other rows keep the date
            // copied from AutoResyncDate.
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET FullSyncDate = NULL WHERE ImportNewPatients = 1");

            // Worked example: a row with AutoResync 1, a set AutoResyncDate and ImportNewPatients
            // 1 ends with EnableFullSync 1 and FullSyncDate NULL. With ImportNewPatients 0, the
            // same row keeps the copied date.
            if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AutoResync"))
                DM.DeleteField("PRIVILIXService", "AutoResync");
            if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AutoResyncDate"))
                DM.DeleteField("PRIVILIXService", "AutoResyncDate");
        }

        [OpusDB(2562, OpusAppVer.Opus71, 2562)]
        public void Update2562()
        {
            // For ObjectType.Table the table name is passed in both name arguments. CreateTable
            // runs only when that check returns false.
            if (!DM.ObjectExist(ObjectType.Table, "BusinessAPIPermission", "BusinessAPIPermission"))
                DM.CreateTable("BusinessAPIPermission");
        }

        [OpusDB(2563, OpusAppVer.Opus71, 2563, OPUS.Main.OpusBuild.General)]
        public void Update2563()
        {
            // The FKCommentary column is guarded, while both SeFKPatient procedures are built on
            // every run after it.
            if (!DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "FKCommentary"))
                DM.CreateField("SeFkPatientActor", "FKCommentary");

            DM.CreateSP("UpdateSeFKPatient");
            DM.CreateSP("InsertSeFKPatient");
        }

        [OpusDB(2520, OpusAppVer.Opus71, 2520)]
        public void Update2520()
        {
            // The Supply is built with the database culture, and the object initializer then sets
            // its LoginInfo to the same MSSQLDM.LoginInfo before SpecialFunctionUpdateZipcode is
            // called. This method sits last in the class although its attribute carries 2520.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateZipcode();
        }
    }
}
