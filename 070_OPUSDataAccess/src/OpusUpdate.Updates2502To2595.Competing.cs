/*
 * Applies a numbered series of schema and data changes to the database, one public method per
 * step, each tagged with an OpusDB attribute whose step number matches the method name. Most steps
 * ask ObjectExist whether a column, table or index is present and call the matching create or
 * delete method only when the answer calls for it. They then recreate views and stored procedures
 * with CreateView and CreateSP, after the columns those objects follow. Other steps send T-SQL
 * text through MSSQLDM.ExecuteSQL, seed predefined rows with UpdatePreDefValue, or hand the work
 * to a Supply object that first receives MSSQLDM.LoginInfo. Within each method the order of calls
 * matters, and several later steps rely on columns added by earlier ones.
 */
using System;
using System.Linq;
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /*********************************************************/
        // Opus & Webdoki 3.7.0
        /*********************************************************/
        #region Update version 3.7.0
        [OpusDB(2502, OpusAppVer.Opus71, 2502, OPUS.Main.OpusBuild.General)]
        public void Update2502()
        {
            // Set correct setting type
            MSSQLDM.ExecuteSQL("UPDATE Setting SET SettingType = 1 WHERE SettingID = 388");
            // And delete regsetting entry
            MSSQLDM.ExecuteSQL("DELETE FROM RegSetting WHERE Setting_ID = 388");
        }

        /// <summary>
        /// Has no statements, so applying this step leaves the database as it was; the same holds
        /// for Update2519, Update2520, Update2548, Update2567, Update2572 and Update2576.
        /// </summary>
        [OpusDB(2507, OpusAppVer.Opus71, 2507, OPUS.Main.OpusBuild.General)]
        public void Update2507()
        {
            // Empty for now...
        }

        [OpusDB(2508, OpusAppVer.Opus71, 2508, OPUS.Main.OpusBuild.General)]
        public void Update2508()
        {
            // Check if entry exists already
            StringBuilder sb = new System.Text.StringBuilder();
            // Each INSERT sits behind its own COUNT(*) < 1 test on the same GUID, so the script
            // can run again: a second run finds a count of 1 in both tables and inserts nothing,
            // while a database that holds only the ExternalService row gets just the missing
            // RegExternalService row.
            sb.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA') < 1) ");
            sb.AppendLine("BEGIN ");
            // The RegExternalService insert below repeats the same URL and leaves Business_ID,
            // Employee_ID and User_ID NULL, so the registration is not tied to any one business,
            // employee or user row.
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            sb.AppendLine("VALUES ('0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA', 'Svea Finans', 15, 1, 1031, 'https://services.sveafinans.no/GoPay/AddData.svc?wsdl', 'Svea Finans Web Service')");
            sb.AppendLine("END ");
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, Active)");
            sb.AppendLine("VALUES ('0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA', NULL, NULL, NULL, 'https://services.sveafinans.no/GoPay/AddData.svc?wsdl', 1)");
            sb.AppendLine("END ");
            // All of the T-SQL built above goes to the server as one batch in a single ExecuteSQL
            // call; AppendLine adds the line breaks that keep END and the next IF from running
            // together into one token.
            MSSQLDM.ExecuteSQL(sb.ToString());

            // The column step is independent of the SQL batch. On a rerun, the batch inserts
            // nothing and CreateField is skipped once ObjectExist reports PaymentLink present.
            if (!DM.ObjectExist(ObjectType.Column, OPUS.Main.ObjectTable.Betaling, OPUS.Main.Material.PaymentLink))
                DM.CreateField(ObjectTable.Betaling, OPUS.Main.Material.PaymentLink);
        }

        /// <summary>
        /// The id given to UpdatePreDefValue comes from GetHashCode on an enum member, which for an
        /// int-backed enum is its underlying integer value. It is therefore the same kind of
        /// numeric key that Update2524 and Update2528 pass as literals. The PreDefinedDataTables
        /// lookup uses the string key "PermissionEntity", which has to match the entry's name
        /// exactly.
        /// </summary>
        [OpusDB(2509, OpusAppVer.Opus71, 2509, OPUS.Main.OpusBuild.General)]
        public void Update2509()
        {
            // PermissionEntity - Enable opus Dentist module for all
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Main.Entity.OpusDtid.GetHashCode(), true);
        }

        /// <summary>
        /// Unlike the neighbouring steps, its attribute names OpusBuild.Finland instead of
        /// OpusBuild.General.
        /// </summary>
        [OpusDB(2510, OpusAppVer.Opus71, 2510, OPUS.Main.OpusBuild.Finland)]
        public void Update2510()
        {
            // This guard uses the three-argument ObjectExist form, while most later steps pass the
            // two extra arguments true and false.
            if (!DM.ObjectExist(ObjectType.Column, OPUS.Main.ObjectTable.JournalEArchiveFi, OPUS.Main.JournalEArchiveFi.Surface))
                DM.CreateField(ObjectTable.JournalEArchiveFi, OPUS.Main.JournalEArchiveFi.Surface);
        }

        /// <summary>
        /// The Maintenance group row is added before the two entity rows. Both entity ids come from
        /// enum members through GetHashCode, as in Update2509.
        /// </summary>
        [OpusDB(2511, OpusAppVer.Opus71, 2511, OPUS.Main.OpusBuild.General)]
        public void Update2511()
        {
            // PermissionEntityGroup - New permission group: Maintenance
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], Main.EntityGroup.Maintenance.GetHashCode(), true);

            // PermissionEntity - New permissions for the unlock Journal/EArchive/FI 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Main.Entity.UnlockJEFI.GetHashCode(), true);
            // The customer unlock permission is a separate PermissionEntity row, so it needs its
            // own call. Each call in this step passes true as the last argument.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Main.Entity.UnlockJEFICustomer.GetHashCode(), true);
        }

        /// <summary>
        /// Runs the column first, then the two views, then the two procedures, so any view or
        /// procedure definition that names NationalRegistryId finds the column already in place.
        /// </summary>
        [OpusDB(2512, OpusAppVer.Opus71, 2512, OPUS.Main.OpusBuild.General)]
        public void Update2512()
        {
            // Add column
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.EmployeeActor, OPUS.Main.EmployeeActor.NationalRegistryId, true, false))
                DM.CreateField(ObjectTable.EmployeeActor, OPUS.Main.EmployeeActor.NationalRegistryId);

            // Update Employee view
            DM.CreateView(OPUS.Main.DBView.EmployeeSimple);
            // Neither view call sits behind an ObjectExist check, so both views are recreated on
            // every run of this step, whether or not the column was just added.
            DM.CreateView(OPUS.Main.DBView.Employee);

            // Create/update new stored procedures to include new field
            DM.CreateSP(OPUS.Main.DBSP.SelectEmployeeByID);
            // Like the views, both procedures are recreated each time this step runs.
            DM.CreateSP(OPUS.Main.DBSP.UpdateEmployee);
        }

        [OpusDB(2513, OpusAppVer.Opus71, 2513, OPUS.Main.OpusBuild.General)]
        public void Update2513()
        {
            // Three independent guards over two tables mean that a run which stopped midway adds
            // only the columns still missing before the Patient view is rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.AnnouncementArea, OPUS.Main.AnnouncementArea.Description, true, false))
                DM.CreateField(ObjectTable.AnnouncementArea, OPUS.Main.AnnouncementArea.Description);

            // The UPDATE in Update2546 tests ImportedFromPRIVILIX on NoPatientActor, so that
            // statement depends on this column existing.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.ImportedFromPRIVILIX, true, false))
                DM.CreateField(ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.ImportedFromPRIVILIX);

            // CustomerHistory gets a matching SchoolDistrictDescription column in Update2545,
            // which then rebuilds the same Patient view.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.SchoolDistrictDescription, true, false))
                DM.CreateField(ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.SchoolDistrictDescription);

            // Update Patient view
            DM.CreateView(OPUS.Main.DBView.Patient);
        }

        [OpusDB(2514, OpusAppVer.Opus71, 2514, OPUS.Main.OpusBuild.General)]
        public void Update2514()
        {
            // The table and column are passed as string literals rather than the ObjectTable and
            // OPUS.Main constants used elsewhere, so renaming either constant does not change this
            // call.
            UpdateExistingColumn("InvoicePaymentRecord", "CustomerAddress");
        }

        /// <summary>
        /// The same SearchFreeWorkPeriodsBELSAVEL procedure is created again by Update2553 and
        /// Update2566, so a database that runs all three steps goes through this call three times.
        /// </summary>
        [OpusDB(2515, OpusAppVer.Opus71, 2515, OPUS.Main.OpusBuild.General)]
        public void Update2515()
        {
            // Create "SearchFreeWorkPeriodsBELSAVEL" procedure
            DM.CreateSP(OPUS.Main.DBSP.SearchFreeWorkPeriodsBELSAVEL);
        }

        /// <summary>
        /// Creates one procedure, with no column or data change around it.
        /// </summary>
        [OpusDB(2516, OpusAppVer.Opus71, 2516, OPUS.Main.OpusBuild.General)]
        public void Update2516()
        {
            // Create "Createpedstatistics"
            DM.CreateSP(OPUS.Main.DBSP.Createpedstatistics);
        }

        [OpusDB(2517, OpusAppVer.Opus71, 2517, OPUS.Main.OpusBuild.General)]
        public void Update2517()
        {
            // Delete external service if running in private sector
            StringBuilder sb = new System.Text.StringBuilder();
            // If RegSetting has no row with Setting_ID 27, the subquery yields NULL, NULL = 1 is
            // not true in T-SQL, and both deletes are skipped. More than one such row makes the
            // subquery raise an error and the batch fails. A value of 2 deletes nothing here.
            sb.AppendLine("IF (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27) = 1 ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("    -- Delete if private sector ");
            // RegExternalService rows for the GUID are removed first, so no registration is left
            // naming a service row that is already gone. Update2525 uses the same order.
            sb.AppendLine("    DELETE FROM RegExternalService WHERE ExternalService_GUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356' ");
            sb.AppendLine("    DELETE FROM ExternalService WHERE ExternalServiceGUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356' ");
            sb.AppendLine("END ");
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// Drops ScheduledTime and then adds it again, so the values it held are not carried over.
        /// The second check runs after the delete, so on a database that never had the column only
        /// the create runs.
        /// </summary>
        [OpusDB(2518, OpusAppVer.Opus71, 2518, OPUS.Main.OpusBuild.General)]
        public void Update2518()
        {
            // Delete existing field on "PRIVILIXService" table
            if (DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ScheduledTime, true, false))
                DM.DeleteField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ScheduledTime);

            // Add column on "PRIVILIXService" table
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ScheduledTime, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ScheduledTime);
        }

        [OpusDB(2519, OpusAppVer.Opus71, 2519, OPUS.Main.OpusBuild.General)]
        public void Update2519()
        {
        }

        [OpusDB(2520, OpusAppVer.Opus71, 2520, OPUS.Main.OpusBuild.General)]
        public void Update2520()
        {
        }

        /// <summary>
        /// Like Update2509, this enables one PermissionEntity row keyed by an enum member's integer
        /// value.
        /// </summary>
        [OpusDB(2521, OpusAppVer.Opus71, 2521, OPUS.Main.OpusBuild.General)]
        public void Update2521()
        {
            // PermissionEntity - New Journal2 permissions enable/disable
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Main.Entity.Journal2.GetHashCode(), true);
        }

        /// <summary>
        /// Each of the two guardian mobile phone columns has its own guard, so one can be added
        /// even when the other already exists.
        /// </summary>
        [OpusDB(2522, OpusAppVer.Opus71, 2522, OPUS.Main.OpusBuild.General)]
        public void Update2522()
        {
            // CustomerHistory - Guardian1PhoneMobile
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.Guardian1PhoneMobile, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.Guardian1PhoneMobile);

            // CustomerHistory - Guardian2PhoneMobile
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.Guardian2PhoneMobile, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.Guardian2PhoneMobile);
        }

        /// <summary>
        /// Four separate guards, one per Announcement column, let a rerun add any that are still
        /// missing. Update2529 later adds the two ToRemove columns to the same table.
        /// </summary>
        [OpusDB(2523, OpusAppVer.Opus71, 2523, OPUS.Main.OpusBuild.General)]
        public void Update2523()
        {
            // Announcement - GuardianFirstName
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.GuardianFirstName, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.GuardianFirstName);

            // Announcement - Guardian2FirstName
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2FirstName, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2FirstName);

            // Announcement - GuardianLastName
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.GuardianLastName, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.GuardianLastName);

            // Announcement - Guardian2LastName
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2LastName, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2LastName);
        }

        /// <summary>
        /// Passes the Setting id as the literal 403. Update2526, Update2564, Update2568 and
        /// Update2588 continue with ids 404 through 410.
        /// </summary>
        [OpusDB(2524, OpusAppVer.Opus71, 2524, OPUS.Main.OpusBuild.General)]
        public void Update2524()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 403, true);
        }

        [OpusDB(2525, OpusAppVer.Opus71, 2525, OPUS.Main.OpusBuild.General)]
        public void Update2525()
        {
            // ExternalService - Handle SSB external service
            StringBuilder sb = new System.Text.StringBuilder();
            // Check if entry exists already
            sb.AppendLine("IF (SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072') > 0 ");
            // The first block removes any SSB rows for this GUID whatever the sector setting, and
            // the second inserts fresh rows only when Setting_ID 27 holds 2. Traced: a database
            // with value 1 that had the service loses it, while one with value 2 ends with exactly
            // one ExternalService row and one RegExternalService row, so reruns do not duplicate
            // them.
            sb.AppendLine("BEGIN ");
            sb.AppendLine("    --- Delete existing SSB service ");
            // Registration rows go before the service row, the same child-first order as in
            // Update2517.
            sb.AppendLine("    DELETE FROM RegExternalService WHERE ExternalService_GUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072' ");
            sb.AppendLine("    DELETE FROM ExternalService WHERE ExternalServiceGUID = '30C8E5E6-52D6-4B02-ABE0-C72230669072' ");
            sb.AppendLine("END ");
            // Add SSB service only on public sector
            sb.AppendLine("IF (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27) = 2 ");
            // If the setting row is missing, the comparison is against NULL and the insert block
            // is skipped, so the service stays deleted.
            sb.AppendLine("BEGIN ");
            sb.AppendLine("    --- Create new SSB service if public sector");
            sb.AppendLine("    INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description) VALUES ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'SSB', 13, 0, 1, 'http://data.ssb.no/api/klass/v1/classifications/131/codesAt?date=', 'SSB API') ");
            // This insert names only the GUID, URL and Active, leaving every other
            // RegExternalService column at its default or NULL, unlike the fuller insert in
            // Update2508.
            sb.AppendLine("    INSERT INTO RegExternalService (ExternalService_GUID, URL, Active) VALUES ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'http://data.ssb.no/api/klass/v1/classifications/131/codesAt?date=', 1) ");
            sb.AppendLine("END ");
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        [OpusDB(2526, OpusAppVer.Opus71, 2526, OPUS.Main.OpusBuild.General)]
        public void Update2526()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 404, true);
        }

        [OpusDB(2527, OpusAppVer.Opus71, 2527, OPUS.Main.OpusBuild.General)]
        public void Update2527()
        {
            // Set "Fordeling" difference table to journal for all locked dentalrecords
            StringBuilder SQL = new StringBuilder();
            // The WHERE filter keeps only lock rows whose Fordeling is 'N', so the SET always
            // writes 'N'. A Journal row with several matching lock rows gets that same value from
            // each of them. Journal rows with no JrLocked row, or whose lock row holds another
            // value, are left untouched, and a second run rewrites the same value.
            SQL.AppendLine("UPDATE Jour ");
            SQL.AppendLine("    SET Jour.Fordeling = JrLock.Fordeling ");
            SQL.AppendLine("FROM Journal AS Jour ");
            SQL.AppendLine("    INNER JOIN JrLocked AS JrLock ON Jour.ID = JrLock.DentalRecord_ID ");
            SQL.AppendLine("WHERE JrLock.Fordeling = 'N' ");
            MSSQLDM.ExecuteSQL(SQL.ToString());
        }

        [OpusDB(2528, OpusAppVer.Opus71, 2528, OPUS.Main.OpusBuild.General)]
        public void Update2528()
        {
            // Permission id 124 is passed as a literal instead of through an enum member as in
            // Update2509 and Update2565.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 124, true);
        }

        /// <summary>
        /// Adds the ToRemove pair to Announcement, next to the guardian name columns added in
        /// Update2523, with one guard per column.
        /// </summary>
        [OpusDB(2529, OpusAppVer.Opus71, 2529, OPUS.Main.OpusBuild.General)]
        public void Update2529()
        {
            // Announcement - GuardianToRemove
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.GuardianToRemove, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.GuardianToRemove);

            // Announcement - Guardian2ToRemove
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2ToRemove, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.Guardian2ToRemove);
        }

        /// <summary>
        /// This is one of several PRIVILIXService columns added in this range. AutoResync and
        /// AutoResyncDate from Update2551 are later copied and then dropped by Update2556.
        /// </summary>
        [OpusDB(2530, OpusAppVer.Opus71, 2530, OPUS.Main.OpusBuild.General)]
        public void Update2530()
        {
            // PRIVILIXService - AutoDeleteGuardians (new column)
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoDeleteGuardians, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoDeleteGuardians);
        }

        [OpusDB(2531, OpusAppVer.Opus71, 2531, OPUS.Main.OpusBuild.General)]
        public void Update2531()
        {
            // PatientActor - ConsentToMarketing
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PatientActor, OPUS.Main.PatientActor.ConsentToMarketing, true, false))
                DM.CreateField(ObjectTable.PatientActor, OPUS.Main.PatientActor.ConsentToMarketing);

            // CustomerHistory - ConsentToMarketing
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.ConsentToMarketing, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.ConsentToMarketing);

            // The BPatient view and both patient procedures are rebuilt after both
            // ConsentToMarketing columns exist. They have no guard, so they are recreated on every
            // run.
            DM.CreateView(OPUS.Main.DBView.BPatient);

            DM.CreateSP(OPUS.Main.DBSP.InsertPatient);
            DM.CreateSP(OPUS.Main.DBSP.UpdatePatient);
        }

        /// <summary>
        /// The WHERE clause in Update2546 tests SchoolDistrictArea on NoPatientActor, so that step
        /// relies on this one having run.
        /// </summary>
        [OpusDB(2532, OpusAppVer.Opus71, 2532, OPUS.Main.OpusBuild.General)]
        public void Update2532()
        {
            // NoPatientActor - SchoolDistrictArea
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.SchoolDistrictArea, true, false))
                DM.CreateField(ObjectTable.NoPatientActor, OPUS.Main.NoPatientActor.SchoolDistrictArea);
        }

        [OpusDB(2533, OpusAppVer.Opus71, 2533, OPUS.Main.OpusBuild.General)]
        public void Update2533()
        {
            DM.CreateSP(OPUS.Main.DBSP.SelectHealthFullByID);
        }

        /// <summary>
        /// Sets DisplayFields to 7 for the GUID that Update2517 may already have deleted. Where
        /// that row is gone, the UPDATE matches nothing and raises no error.
        /// </summary>
        [OpusDB(2539, OpusAppVer.Opus71, 2539, OPUS.Main.OpusBuild.General)]
        public void Update2539()
        {
            // ExternalService - Change locked PRIVILIX services to be locked for config (ExternalServices)
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 7 WHERE ExternalServiceGUID = 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356'");
        }

        /// <summary>
        /// Gives CustomerHistory the same three columns that NoPatientActor received in Update2513
        /// and Update2532, then rebuilds the Patient view once, after all three guards.
        /// </summary>
        [OpusDB(2545, OpusAppVer.Opus71, 2545, OPUS.Main.OpusBuild.General)]
        public void Update2545()
        {
            // Add new colums to table CustomerHistory 
            // ImportedFromPRIVILIX
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.ImportedFromPRIVILIX, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.ImportedFromPRIVILIX);

            // SchoolDistrictArea
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.SchoolDistrictArea, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.SchoolDistrictArea);

            // SchoolDistrictDescription
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.SchoolDistrictDescription, true, false))
                DM.CreateField(ObjectTable.CustomerHistory, OPUS.Main.CustomerHistory.SchoolDistrictDescription);

            // Update Patient view
            DM.CreateView(OPUS.Main.DBView.Patient);
        }

        /// <summary>
        /// Clears School_ID only on rows that came from the PRIVILIX import and also have a
        /// SchoolDistrictArea. A row with ImportedFromPRIVILIX = 1 but a NULL area keeps its
        /// School_ID, as does any row whose flag is 0 or NULL.
        /// </summary>
        [OpusDB(2546, OpusAppVer.Opus71, 2546, OPUS.Main.OpusBuild.General)]
        public void Update2546()
        {
            // NoPatientActor
            MSSQLDM.ExecuteSQL("UPDATE NoPatientActor SET School_ID = NULL WHERE ImportedFromPRIVILIX = 1 AND SchoolDistrictArea IS NOT NULL");

            // The two NoPatientActor procedures are rebuilt after the data change. Update2554
            // creates InsertPatientNo again on its own.
            DM.CreateSP(OPUS.Main.DBSP.UpdatePatientNo);
            DM.CreateSP(OPUS.Main.DBSP.InsertPatientNo);
        }

        [OpusDB(2547, OpusAppVer.Opus71, 2547, OPUS.Main.OpusBuild.General)]
        public void Update2547()
        {
            // BookingModelObject - OnlineDescription
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.BookingModelObject, OPUS.Main.BookingModelObject.OnlineDescription, true, false))
                DM.CreateField(ObjectTable.BookingModelObject, OPUS.Main.BookingModelObject.OnlineDescription);

            // The view and both procedures are recreated after the OnlineDescription step, so they
            // are built with that column present.
            DM.CreateView(OPUS.Main.DBView.BookingModel);

            DM.CreateSP(OPUS.Main.DBSP.InsertBookingModel);
            DM.CreateSP(OPUS.Main.DBSP.UpdateBookingModel);
        }

        [OpusDB(2548, OpusAppVer.Opus71, 2548, OPUS.Main.OpusBuild.General)]
        public void Update2548()
        {
        }

        [OpusDB(2549, OpusAppVer.Opus71, 2549, OPUS.Main.OpusBuild.General)]
        public void Update2549()
        {
            DM.CreateSP(OPUS.Main.DBSP.SelectPeriodontalDeepestPocketByPatientID);
        }

        [OpusDB(2550, OpusAppVer.Opus71, 2550, OPUS.Main.OpusBuild.General)]
        public void Update2550()
        {
            // XRay Announcements - Add ImportUser_Id as a field and set missing UserId in CustomerHistory to -1.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.Announcement, OPUS.Main.Announcement.ImportUser_Id, true, false))
                DM.CreateField(ObjectTable.Announcement, OPUS.Main.Announcement.ImportUser_Id);

            // This backfill targets CustomerHistory, not the Announcement table that just got its
            // column. It only touches rows whose User_ID is NULL, so a second run changes nothing
            // unless new NULLs have appeared.
            MSSQLDM.ExecuteSQL("UPDATE CustomerHistory SET User_ID = -1 WHERE User_ID IS NULL");
        }

        /// <summary>
        /// Update2556 later copies these two columns into EnableFullSync and FullSyncDate and then
        /// deletes them, so code that runs after that step cannot read them.
        /// </summary>
        [OpusDB(2551, OpusAppVer.Opus71, 2551, OPUS.Main.OpusBuild.General)]
        public void Update2551()
        {
            // PRIVILIXService - AutoResync (new column)
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResync, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResync);

            // PRIVILIXService - AutoResyncDate (new column)
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResyncDate, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResyncDate);
        }

        /// <summary>
        /// The third UPDATE in Update2556 reads ImportNewPatients and clears FullSyncDate for rows
        /// flagged 1, so this column has to exist before that step runs.
        /// </summary>
        [OpusDB(2552, OpusAppVer.Opus71, 2552, OPUS.Main.OpusBuild.General)]
        public void Update2552()
        {
            // (NEW) PRIVILIXService - ImportNewPatients
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ImportNewPatients, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.ImportNewPatients);
        }

        /// <summary>
        /// Repeats the CreateSP call from Update2515, and Update2566 makes the same call once more.
        /// </summary>
        [OpusDB(2553, OpusAppVer.Opus71, 2553, OPUS.Main.OpusBuild.General)]
        public void Update2553()
        {
            // Create "SearchFreeWorkPeriodsBELSAVEL" procedure
            DM.CreateSP(OPUS.Main.DBSP.SearchFreeWorkPeriodsBELSAVEL);
        }

        [OpusDB(2554, OpusAppVer.Opus71, 2554, OPUS.Main.OpusBuild.General)]
        public void Update2554()
        {
            DM.CreateSP(OPUS.Main.DBSP.InsertPatientNo);
        }

        /// <summary>
        /// Rebuilds the two guardian procedures together, with no schema change in this step.
        /// </summary>
        [OpusDB(2555, OpusAppVer.Opus71, 2555, OPUS.Main.OpusBuild.General)]
        public void Update2555()
        {
            DM.CreateSP(OPUS.Main.DBSP.InsertGuardian);
            DM.CreateSP(OPUS.Main.DBSP.UpdateGuardian);
        }

        /// <summary>
        /// Moves the two resync columns to new names in four phases: add the new columns, copy the
        /// values across, clear the date for import rows, then drop the old columns.
        /// </summary>
        [OpusDB(2556, OpusAppVer.Opus71, 2556, OPUS.Main.OpusBuild.General)]
        public void Update2556()
        {
            // PRIVILIXService - Add columns (AutoResync, AutoResyncDate) => (EnableFullSync, FullSyncDate)
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.EnableFullSync, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.EnableFullSync);

            // After each step this code sees, the "UPDATE PRIVILIXService SET EnableFullSync =
            // AutoResync" line below still needs AutoResync to exist. If a database reached this
            // step without AutoResync, that statement would fail.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.FullSyncDate, true, false))
                DM.CreateField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.FullSyncDate);

            // Sync old data
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET EnableFullSync = AutoResync");
            // FullSyncDate is copied in full here and then cleared by the next statement for rows
            // with ImportNewPatients = 1; swapping the two would let the copy overwrite those
            // NULLs. Example: a row with AutoResync 1, a set AutoResyncDate and ImportNewPatients
            // 1 ends with EnableFullSync 1 and FullSyncDate NULL.
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET FullSyncDate = AutoResyncDate");
            // Rows whose ImportNewPatients is 0 or NULL keep the date copied by the previous
            // statement.
            MSSQLDM.ExecuteSQL("UPDATE PRIVILIXService SET FullSyncDate = NULL WHERE ImportNewPatients = 1");

            // Delete old columns
            if (DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResync, true, false))
                DM.DeleteField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResync);

            // The old columns are dropped only after all three UPDATEs have read them, each drop
            // behind its own existence check, so their values are already in the new columns when
            // they go.
            if (DM.ObjectExist(ObjectType.Column, ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResyncDate, true, false))
                DM.DeleteField(ObjectTable.PRIVILIXService, OPUS.Main.PRIVILIXService.AutoResyncDate);
        }

        [OpusDB(2562, OpusAppVer.Opus71, 2562, OPUS.Main.OpusBuild.General)]
        public void Update2562()
        {
            // For a table check, the table name is passed both as the table and as the object
            // name; Update2573 uses the same form.
            if (!DM.ObjectExist(ObjectType.Table, OPUS.Main.ObjectTable.BusinessAPIPermission, OPUS.Main.ObjectTable.BusinessAPIPermission, true, false))
                DM.CreateTable(OPUS.Main.ObjectTable.BusinessAPIPermission);
        }

        [OpusDB(2563, OpusAppVer.Opus71, 2563, OPUS.Main.OpusBuild.General)]
        public void Update2563()
        {
            // The column name is a string literal used in both the check and the create, so the
            // two strings must stay identical for the guard to match what gets created.
            if (!DM.ObjectExist(ObjectType.Column, OPUS.Main.ObjectTable.SeFkPatientActor, "FKCommentary", true, false))
                DM.CreateField(ObjectTable.SeFkPatientActor, "FKCommentary");

            // Both SeFK patient procedures are rebuilt after FKCommentary exists, the update
            // procedure before the insert procedure.
            DM.CreateSP(OPUS.Main.DBSP.UpdateSeFKPatient);
            DM.CreateSP(OPUS.Main.DBSP.InsertSeFKPatient);
        }

        [OpusDB(2564, OpusAppVer.Opus71, 2564, OPUS.Main.OpusBuild.General)]
        public void Update2564()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 405, true);
        }

        /// <summary>
        /// Keyed through GetHashCode on an enum member, as in Update2509.
        /// </summary>
        [OpusDB(2565, OpusAppVer.Opus71, 2565, OPUS.Main.OpusBuild.General)]
        public void Update2565()
        {
            // PermissionEntity - Enable all for new storage permissions
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Main.Entity.UnlockOpusStorage.GetHashCode(), true);
        }

        [OpusDB(2566, OpusAppVer.Opus71, 2566, OPUS.Main.OpusBuild.General)]
        public void Update2566()
        {
            // Update "SearchFreeWorkPeriodsBELSAVEL"
            DM.CreateSP(OPUS.Main.DBSP.SearchFreeWorkPeriodsBELSAVEL);
        }

        [OpusDB(2567, OpusAppVer.Opus71, 2567, OPUS.Main.OpusBuild.General)]
        public void Update2567()
        {

        }

        [OpusDB(2568, OpusAppVer.Opus71, 2568, OPUS.Main.OpusBuild.General)]
        public void Update2568()
        {
            // Setting - Add new settings
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 406, true);
            // Settings 406 to 409 are added by four separate calls in ascending order. Each call
            // takes one id, so a new setting needs its own line.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 407, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 408, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 409, true);
        }

        [OpusDB(2569, OpusAppVer.Opus71, 2569, OPUS.Main.OpusBuild.General)]
        public void Update2569()
        {
            // ChangeType is added before InsertPreLastName and the Customer view are rebuilt; in
            // this step the procedure is created before the view.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PreLastName, OPUS.Main.PreLastName.ChangeType, true, false))
                DM.CreateField(ObjectTable.PreLastName, OPUS.Main.PreLastName.ChangeType);

            DM.CreateSP(OPUS.Main.DBSP.InsertPreLastName);
            DM.CreateView(OPUS.Main.DBView.Customer);
        }

        [OpusDB(2570, OpusAppVer.Opus71, 2570, OPUS.Main.OpusBuild.General)]
        public void Update2570()
        {
            // ManualPayment is added before both PayTerminalPhysical procedures are recreated.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.PayTerminalPhysical, OPUS.Main.PayTerminalPhysical.ManualPayment, true, false))
                DM.CreateField(ObjectTable.PayTerminalPhysical, OPUS.Main.PayTerminalPhysical.ManualPayment);

            DM.CreateSP(OPUS.Main.DBSP.InsertPayTerminalPhysical);
            DM.CreateSP(OPUS.Main.DBSP.UpdatePayTerminalPhysical);
        }

        /// <summary>
        /// The UPDATE is keyed on the old Name value, so once it has run no row matches 'Trophy'
        /// and a rerun changes nothing. Rows already named 'Carestream' are left as they are.
        /// </summary>
        [OpusDB(2571, OpusAppVer.Opus71, 2571, OPUS.Main.OpusBuild.General)]
        public void Update2571()
        {
            //Update XRay settings row name from Trophy to Carestream
            MSSQLDM.ExecuteSQL("UPDATE XRaySettings SET Name = 'Carestream' WHERE Name = 'Trophy'");
        }

        [OpusDB(2572, OpusAppVer.Opus71, 2572, OPUS.Main.OpusBuild.General)]
        public void Update2572()
        {
            // Empty for now
        }


        [OpusDB(2573, OpusAppVer.Opus71, 2573, OPUS.Main.OpusBuild.General)]
        public void Update2573()
        {
            // Creates the PatientXRayData table only when the table check reports it absent; the
            // step adds no columns, views or procedures.
            if (!DM.ObjectExist(ObjectType.Table, OPUS.Main.ObjectTable.PatientXRayData, OPUS.Main.ObjectTable.PatientXRayData, true, false))
                DM.CreateTable(OPUS.Main.ObjectTable.PatientXRayData);
        }

        [OpusDB(2574, OpusAppVer.Opus71, 2574, OPUS.Main.OpusBuild.General)]
        public void Update2574()
        {
            // Supply is built with the database culture from MSSQLDM.LoginInfo and then given that
            // same LoginInfo before any special function is called. Every Supply use in this file
            // follows the same two-step setup.
            Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = MSSQLDM.LoginInfo;
            // Social insurance data is refreshed with the All option before the office data, and
            // both run before the Treatment remapping below.
            sup.SpecialFunctionUpdateSocialInsurance(OPUS.Main.eSpecialFunctionUpdateOption.All);
            sup.SpecialFunctionUpdateSocialInsuranceOffices();

            //Update existing Travel/Examination Treatments with new Insurance_GUID
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{7549DCF3-E22C-48A9-8DD1-7D3650E88D38}' Where Insurance_Guid='{FCC965D4-BCD5-4DC0-A6F8-595493988956}'");
            // Each of these four statements maps one old Insurance_Guid to one new one, and no new
            // GUID equals any old GUID in the set. The four therefore give the same result in any
            // order, and a rerun finds nothing left to change.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F08A2C87-1DDE-443C-BFCA-2A0A042FEEBB}' Where Insurance_Guid='{DDEFAAC3-FE7B-4466-9DC7-8D870BA0B931}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{359E602F-2809-4E78-9C1B-4C89A2B3E320}' Where Insurance_Guid='{27883DB3-8C03-497E-93D9-02975B7CF8E7}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{8CC9E9A2-AB4F-4EFD-BAF5-3D0C4E4FD679}' Where Insurance_Guid='{91924E65-C161-4512-8A52-4C498D834425}'");
        }

        [OpusDB(2575, OpusAppVer.Opus71, 2575, OPUS.Main.OpusBuild.General)]
        public void Update2575()
        {
            // Uses the same Supply setup as Update2574, followed by a single zip code refresh.
            Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = MSSQLDM.LoginInfo;
            sup.SpecialFunctionUpdateZipcode();
        }

        [OpusDB(2576, OpusAppVer.Opus71, 2576, OPUS.Main.OpusBuild.General)]
        public void Update2576()
        {
        }

        [OpusDB(2583, OpusAppVer.Opus71, 2583, OPUS.Main.OpusBuild.General)]
        public void Update2583()
        {
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.User, OPUS.Main.Employee.AnonymizedTimebook, true, false))
                DM.CreateField(ObjectTable.User, OPUS.Main.Employee.AnonymizedTimebook);

            // The five user procedures are recreated only after the column step, so each is built
            // against a User table where that step has already run.
            DM.CreateSP(OPUS.Main.DBSP.InsertUser);
            DM.CreateSP(OPUS.Main.DBSP.UpdateUser);
            DM.CreateSP(OPUS.Main.DBSP.SelectUserList);
            DM.CreateSP(OPUS.Main.DBSP.SelectUserByUsername);
            DM.CreateSP(OPUS.Main.DBSP.SelectUserByID);
        }

        [OpusDB(2584, OpusAppVer.Opus71, 2584, OPUS.Main.OpusBuild.General)]
        public void Update2584()
        {
            DM.CreateSP(OPUS.Main.DBSP.InsertBooking);
        }

        [OpusDB(2585, OpusAppVer.Opus71, 2585, OPUS.Main.OpusBuild.General)]
        public void Update2585()
        {
            // Change Description of CostEstimate to varchar(5000)
            DM.UpdateField(ObjectTable.lnkCostEstimateDentalRecord, OPUS.Main.CostEstimate.Description, FieldType.opVarchar, 5000);
        }

        [OpusDB(2586, OpusAppVer.Opus71, 2586, OPUS.Main.OpusBuild.General)]
        public void Update2586()
        {
            // Update self pay ExamAll price to 30380,00. 
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET ReferencePrice = '30380' WHERE PriceList_GUID = '7B44BC14-3923-4A92-B284-44413A2FD45A' AND SeReferencePriceListGUID IN ('162EC5F2-079C-43FD-AE31-114694452C56', '3C7EA72F-270D-42F1-9BAC-1D3145745A5B', '9C7A9E58-210F-49B6-AF1D-36293F5E23C2', '569F1FC6-B6FC-44F8-A5C6-77A85E3610DB', 'A2FFC148-7401-4B1E-8C71-7EBC87BE8195', '6A87D60F-9CCC-41E6-9671-90F0C16B7908', 'C90A43E3-D4EA-4E4F-AFC7-B1B1C6DC1805')");
            // Both price updates write the amount as the string '30380' into rows keyed on fixed
            // GUIDs, so repeating the step leaves the same values. The first can touch up to seven
            // reference price rows in one price list; the second touches one Prices row in another
            // list.
            MSSQLDM.ExecuteSQL("UPDATE Prices SET Rate2 = '30380' WHERE PriceList_GUID = '854EBCD5-3700-4FE1-9B35-B69AD1D66841' AND Price_GUID = 'C59753F9-637A-4391-87C9-3DC81804A1A6'");
        }

        [OpusDB(2587, OpusAppVer.Opus71, 2587, OPUS.Main.OpusBuild.General)]
        public void Update2587()
        {
            // Each of the six indexes has its own guard on its name, so a rerun after a partial
            // failure creates only the missing ones. The name in each ObjectExist call must equal
            // the one passed to CreateIndex on the next line.
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Deleted_ID", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Deleted_ID");
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Deleted_ID_INC_Employee_ID_Resource_ID", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Deleted_ID_INC_Employee_ID_Resource_ID");
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Start_End_INC_Employee_ID_Resource_ID", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Start_End_INC_Employee_ID_Resource_ID");
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.Preblock, "IX_Preblock_ResourceID_Start_End", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.Preblock, "IX_Preblock_ResourceID_Start_End");
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Start_End", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.Preblock, "IX_Preblock_Start_End");
            // The last index is on WorkPeriod, unlike the five Preblock indexes before it.
            if (!DM.ObjectExist(ObjectType.Index, OPUS.Main.ObjectTable.WorkPeriod, "IX_Workperiod_Resource_ID_PeriodStart_Duration", true, false))
                DM.CreateIndex(OPUS.Main.ObjectTable.WorkPeriod, "IX_Workperiod_Resource_ID_PeriodStart_Duration");
        }

        [OpusDB(2588, OpusAppVer.Opus71, 2588, OPUS.Main.OpusBuild.General)]
        public void Update2588()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 410, true);
        }

        [OpusDB(2594, OpusAppVer.Opus71, 2594, OPUS.Main.OpusBuild.General)]
        public void Update2594()
        {
            // FraDato and TilDato come first, then their indexes, and the Supply refresh runs
            // last, after all four guarded steps.
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.NoBehForm, OPUS.Main.NoBehForm.FraDato, true, false))
                DM.CreateField(ObjectTable.NoBehForm, OPUS.Main.NoBehForm.FraDato);
            if (!DM.ObjectExist(ObjectType.Column, ObjectTable.NoBehForm, OPUS.Main.NoBehForm.TilDato, true, false))
                DM.CreateField(ObjectTable.NoBehForm, OPUS.Main.NoBehForm.TilDato);
            // The index guards come after both column steps, so any index defined over FraDato or
            // TilDato is created only after that column's step has run.
            if (!DM.ObjectExist(ObjectType.Index, ObjectTable.NoBehForm, "IX_NoBehForm_FraDato", true, false))
                DM.CreateIndex(ObjectTable.NoBehForm, "IX_NoBehForm_FraDato");
            if (!DM.ObjectExist(ObjectType.Index, ObjectTable.NoBehForm, "IX_NoBehForm_TilDato", true, false))
                DM.CreateIndex(ObjectTable.NoBehForm, "IX_NoBehForm_TilDato");

            // Uses the same Supply setup as Update2574 before calling
            // SpecialFunctionUpdateNoBehForm.
            Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = MSSQLDM.LoginInfo;
            sup.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(2595, OpusAppVer.Opus71, 2595, OPUS.Main.OpusBuild.General)]
        public void Update2595()
        {
            // When the check succeeds, UpdateField is called with only the table and column, with
            // no type or length, unlike the explicit opVarchar and 5000 form in Update2585.
            if (DM.ObjectExist(ObjectType.Column, OPUS.Main.ObjectTable.BaseBookingObject, OPUS.Main.BookingModelObject.Description, true, false))
                DM.UpdateField(OPUS.Main.ObjectTable.BaseBookingObject, OPUS.Main.BaseBookingObject.Description);
        }
        /*********************************************************/
        // End Update version 3.7.0
        /*********************************************************/
        #endregion
    }
}
