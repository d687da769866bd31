using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.Dental;

namespace OPUS.DataAccess.ExportImport
{
    /// <summary>
    /// Carries the state of one import run: the login used by every fetcher, modifier and bulk
    /// copy, the data manager that runs the SQL, and the error flag the import steps set.
    /// ImportData replaces the data manager on each call, so two calls running at the same time on
    /// one instance would share and overwrite it.
    /// </summary>
    internal class ImportFunctions
    {
        /// <summary>
        /// Progress callback read only by writeProgressInfo; when it is null, progress messages are
        /// dropped. The first two constructors leave it null.
        /// </summary>
        private OpusDelegates.WriteProgressInfo _progressInfo;
        /// <summary>
        /// Login for this run: its ConnectionString opens the bulk-copy connections and it is
        /// handed to every fetcher and modifier, so all writes go to the same database.
        /// </summary>
        private LoginInfo _loginInfo;
        /// <summary>
        /// Dataset for importDataFromDataSet only; ImportData works on the DataSet passed to it.
        /// The first constructor leaves this null, so importDataFromDataSet needs one of the other
        /// two constructors.
        /// </summary>
        private DataSet _dsToImport;
        /// <summary>
        /// Responsible employee for newly created patients on the in-memory path;
        /// importDataFromDataSet stores it here and passes it on to addPatientsExistInfo.
        /// </summary>
        private int _newEmployeeID;
        /// <summary>
        /// Responsible business for newly created patients on the in-memory path, stored and passed
        /// on the same way as _newEmployeeID.
        /// </summary>
        private int _newBusinessID;
        /// <summary>
        /// Set to true by the catch block of every import step and copied to ImportData's ref
        /// argument at the end. ImportData resets it only after the bulk copy, so a failure while
        /// bulk-copying escapes as an exception instead of setting this flag.
        /// </summary>
        private bool _importError;

        /// <summary>
        /// IDM view of _objMSSQLDM: both names reach the same object, so when ImportData replaces
        /// _objMSSQLDM, DM follows. The setter casts, so assigning an IDM that is not an MSSQLDM
        /// throws InvalidCastException.
        /// </summary>
        private IDM DM { get { return _objMSSQLDM; } set { _objMSSQLDM = (MSSQLDM)value; } }
        /// <summary>
        /// Default data manager until ImportData builds one for the target database version; every
        /// SQL statement in the staged path goes through whichever instance is held here.
        /// </summary>
        private MSSQLDM _objMSSQLDM = new MSSQLDM();

        /// <summary>
        /// Creates an instance for ImportData only; _dsToImport and _progressInfo stay null.
        /// </summary>
        public ImportFunctions(LoginInfo loginInfo)
        {
            _loginInfo = loginInfo;
        }
        /// <summary>
        /// Sets the dataset for importDataFromDataSet with no progress callback, so
        /// writeProgressInfo does nothing.
        /// </summary>
        public ImportFunctions(DataSet dsToImport, LoginInfo loginInfo)
        {
            _loginInfo = loginInfo;
            _dsToImport = dsToImport;
            _progressInfo = null;
        }
        /// <summary>
        /// Same as the two-argument constructor, but with a callback that receives the texts sent
        /// by writeProgressInfo.
        /// </summary>
        public ImportFunctions(DataSet dsToImport, LoginInfo loginInfo, OpusDelegates.WriteProgressInfo progressInfo)
        {
            _loginInfo = loginInfo;
            _dsToImport = dsToImport;
            _progressInfo = progressInfo;
        }

        /// <summary>
        /// Runs the staged import and returns dsImportData, whose copied tables have been renamed
        /// to their staging names (Patient becomes PatientImport); Business and Employee keep their
        /// names. The four area flags choose both which staging tables are created and which import
        /// steps run, and the two uses agree because each step assumes its staging table exists.
        /// newEmployeeID and newBusinessID, when not 0, override the responsible employee and
        /// business of patients; recall rows use newRecallEmployeeID instead. importError reports
        /// whether any step caught an exception; a failed step skips its remaining statements.
        /// </summary>
        internal DataSet ImportData(int newRecallEmployeeID, string actorstring, DataSet dsImportData, int newEmployeeID, int newBusinessID, DataDBVersion dataDBVersion, OpusBuild build, int userID, bool healthData, bool journalData, bool recallData, bool bookingData, bool preserveCustomerNo, OpusDelegates.WriteProgressInfo progressInfo, ref bool importError)
        {
            // Builds a data manager bound to the version data of the target database; from here on
            // _objMSSQLDM and DM both refer to this new instance, not the one created with the
            // field.
            DB DB = new DB(dataDBVersion);
            _objMSSQLDM = new MSSQLDM(DB, dataDBVersion.AppVer, dataDBVersion.Major, dataDBVersion.Minor, dataDBVersion.AppBuild, dataDBVersion.Revision, dataDBVersion.CurrentAppVer, dataDBVersion.CurrentDBVer, dataDBVersion.CurrentBuild);
            // The new manager needs the login before any SQL is run through it.
            _objMSSQLDM.LoginInfo = _loginInfo;

            DM.InsertDBGenerate(DM.DB.CurrentDBVer);
            // Creates every staging table and copies the source rows into it with their identity
            // values kept; the Old columns that later steps fill depend on those source IDs being
            // present.
            BulkCopyFromAccessToSQL(dsImportData, healthData, journalData, recallData, bookingData);
            // Runs the optional after-hook labelled BulkCopy while the staging tables still hold
            // the full, unfiltered source data.
            SP_After("BulkCopy");
            _importError = false;
            // An empty actor list keeps every staged patient; otherwise staging rows of other
            // patients are deleted before any ID is remapped, so the list is compared against
            // source IDs.
            if (actorstring != "")
            {
                RemoveUnwantedPatientData(actorstring, healthData, journalData, recallData, bookingData);
            }
            // Missing businesses and employees are saved before the reference tables are remapped,
            // because CreateEmployeeRefImportTables and CreateBusinessRefImportTables match
            // license IDs against the live actor tables and can only translate actors present
            // there.
            CreateMissingBusiness(ref dsImportData);
            CreateMissingEmployee(ref dsImportData);
            // From here EmployeeRefImport and BusinessRefImport map OldActorID (source) to ActorID
            // (local); every later step that translates an employee or business reads them.
            CreateEmployeeRefImportTables();
            CreateBusinessRefImportTables();
            // Patients go first: PatientImport and PatientImportLog become the
            // OldActorID-to-ActorID map that the recall, journal, health, booking and other steps
            // join against.
            ImportPatient(userID, newEmployeeID, newBusinessID, preserveCustomerNo);
            // Customers are saved with setCustomerNo true; ImportJournal later reads
            // CustomerImport.ActorID for RefTBid of Kode 22150 and 22805 rows.
            ImportCustomer(newEmployeeID, newBusinessID, true);

            if (recallData)
            {
                // Recall rows use their own employee override, newRecallEmployeeID, while the
                // business override is the same newBusinessID used for patients.
                ImportRecall(newRecallEmployeeID, newBusinessID);
                // Settings run after recalls and before time desires, which are tied to settings
                // by RecallSetting_GUID.
                ImportRecallSettings();
                ImportRecallTimeDesires();
            }
            if (journalData)
            {
                // PeriodontalEx, Endo and Traume run before ImportJournal because that step
                // rewrites JournalImport.RefTBid through the staging tables these three methods
                // reload with new IDs.
                ImportPeriodontal();
                ImportEndo();
                ImportTraume();
                // Journal runs before ImportMaterial, which translates DentalRecord_ID through the
                // OldID column that ImportJournal fills.
                ImportJournal();
                ImportMaterial();
                // The kjo steps, the two NoNAV steps and Henvisning read PatientImport (and the
                // NoNAV steps the reference tables), not one another's staging tables.
                ImportKjoBilder();
                ImportkjoDiverse();
                ImportKjoEval();
                ImportKjoFunksjon();
                ImportKjoKasus();
                ImportKjoKlinisk();
                ImportKjoKlinisk1();
                ImportKjoModell();
                ImportKjoProfil();
                ImportKjoRontgen();
                ImportNoNav0807();
                ImportNoNav08072019();
                ImportHenvisning();
            }
            if (bookingData)
            {
                // Bookings whose business cannot be mapped fall back to newBusinessID inside
                // ImportBookings.
                ImportBookings(newBusinessID);
            }
            if (healthData)
            {
                // Health runs last among the areas; it needs PatientImport, PatientImportLog and
                // EmployeeRefImport, all filled earlier.
                ImportHealth();
            }

            // Failure is reported only through the ref argument; exceptions caught inside the
            // steps never reach the caller.
            importError = _importError;
            return dsImportData;
        }

        /// <summary>
        /// Deletes staging rows that belong to patients outside actorstring, area by area, for the
        /// areas being imported. Tables without a patient column are trimmed through their parent
        /// staging table, so each parent is trimmed before its child: HealthImport before
        /// HealthPropImport and UseOfMedicamentImport, JournalImport before MaterialItemImport,
        /// RecallSettingImport before RecallTimeDesiresImport.
        /// </summary>
        private void RemoveUnwantedPatientData(string actorstring, bool healthData, bool journalData, bool recallData, bool bookingData)
        {
            // Keeps only digits, commas, spaces and hyphens before the list is pasted into IN
            // (...), and turns null into an empty string; for example "12,15,20x" becomes
            // "12,15,20".
            actorstring = new string((actorstring ?? "").Where(c => char.IsDigit(c) || c == ',' || c == ' ' || c == '-').ToArray());
            // NOT ... IN removes every patient whose ActorID is not listed; ActorID still holds
            // the source ID here because ImportPatient has not yet copied it into OldActorID.
            _objMSSQLDM.ExecuteSQL("DELETE FROM PatientImport WHERE NOT ActorID in (" + actorstring + ")");

            if (healthData)
            {
                // Health records are trimmed by patient first so the two child deletes below see
                // only the kept HealthID values.
                _objMSSQLDM.ExecuteSQL("DELETE FROM HealthImport WHERE NOT Patient_ID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM HealthPropImport WHERE NOT Health_ID in (SELECT HealthID FROM HealthImport)");
                _objMSSQLDM.ExecuteSQL("DELETE FROM UseOfMedicamentImport WHERE NOT Health_ID in (SELECT HealthID FROM HealthImport)");
            }
            if (journalData)
            {
                _objMSSQLDM.ExecuteSQL("DELETE FROM PeriodontalExImport WHERE NOT Customer_ID in (" + actorstring + ")");
                // EndoImport has no patient column; it keeps the rows that some JournalImport row
                // with Kode 29400 references through RefTBid. This runs before JournalImport
                // itself is trimmed a few lines below, so references from every staged journal row
                // count.
                _objMSSQLDM.ExecuteSQL("DELETE FROM EndoImport WHERE NOT ID in (SELECT RefTBid FROM JournalImport WHERE Kode = 29400 AND RefTBid > 0)");
                _objMSSQLDM.ExecuteSQL("DELETE FROM TraumeDImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM TraumeUImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM JournalImport WHERE NOT PID in (" + actorstring + ")");
                // MaterialItemImport keeps rows whose DentalRecord_ID is still an ID in
                // JournalImport after the trim above.
                _objMSSQLDM.ExecuteSQL("DELETE FROM MaterialItemImport WHERE NOT DentalRecord_ID in (SELECT ID FROM JournalImport)");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoBilderImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoDiverseImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoEvalImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoFunksjonImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoKasusImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoKliniskImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoKlinisk1Import WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoModellImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoProfilImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM kjoRontgenImport WHERE NOT PID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM NoNAV0807Import WHERE NOT Patient_ID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM NoNAV08072019Import WHERE NOT Patient_ID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM HenvisningImport WHERE NOT PID in (" + actorstring + ")");
            }
            if (recallData)
            {
                // RecallSettingImport is trimmed before the time-desire delete, which keeps only
                // rows whose RecallSetting_GUID survives in it.
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallImport WHERE NOT Patient_ID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallSettingImport WHERE NOT Patient_ID in (" + actorstring + ")");
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallTimeDesiresImport WHERE NOT RecallSetting_GUID in (SELECT RecallSettingGUID FROM RecallSettingImport)");
            }
            if (bookingData)
            {
                // Bookings are trimmed on Actor_ID, the patient column of BookingImport.
                _objMSSQLDM.ExecuteSQL("DELETE FROM BookingImport WHERE NOT Actor_ID in (" + actorstring + ")");
            }
        }
        /// <summary>
        /// Imports Henvisning rows: remaps PID to the new patient ID, inserts rows with a known
        /// patient into the live table, then replaces the staging table with the rows just
        /// inserted. A temporary OldPatient_ID column on the live table marks which rows this run
        /// inserted; finally drops it again whether or not the steps succeed.
        /// </summary>
        private void ImportHenvisning()
        {
            try
            {
                // Saves the source patient ID before PID is overwritten; the remap below reads it.
                _objMSSQLDM.ExecuteSQL("UPDATE HenvisningImport SET OldPatient_ID = PID ");
                // The before-hook runs after the source IDs are saved and before any are replaced.
                SP_Before("Henvisning");
                // Looks up the new ID in PatientImport by source ID; unmatched rows get -1 and are
                // left out by the PID > 0 filter. Patients moved to PatientImportLog are not
                // searched here, so their rows also get -1. Example: OldPatient_ID 17 with
                // PatientImport (OldActorID 17, ActorID 412) gives PID 412.
                _objMSSQLDM.ExecuteSQL("UPDATE HenvisningImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE HenvisningImport.OldPatient_ID = PatientImport.OldActorID), -1)");
                // Dropping first means the ALTER below succeeds even when an earlier run left the
                // column behind.
                DropColumn("Henvisning", "OldPatient_ID");
                // The new column is NULL in every existing live row, which is what lets the reload
                // below pick out only this run's rows.
                _objMSSQLDM.ExecuteSQL("ALTER Table Henvisning ADD OldPatient_ID Int ");
                // OldPatient_ID is filled from the remapped PID, so it is non-null for each
                // inserted row.
                _objMSSQLDM.ExecuteSQL("INSERT INTO Henvisning ([BID],[SID],[PID],[Dato],[EpiDato],[Dato1],[Innh1],[Innh2],[Innh3],[Innh4],[Intern],[Inn], [OldPatient_ID])   SELECT   [BID],[SID],[PID],[Dato],[EpiDato],[Dato1],[Innh1],[Innh2],[Innh3],[Innh4],[Intern],[Inn], [PID] FROM HenvisningImport WHERE PID > 0");

                // The staging table is emptied and refilled from the live rows whose OldPatient_ID
                // is set, so afterwards it holds the inserted rows with their live identity
                // values.
                _objMSSQLDM.ExecuteSQL("Delete FROM HenvisningImport ");
                _objMSSQLDM.ExecuteSQL("INSERT INTO [HenvisningImport] ([BID],[SID],[PID],[Dato],[EpiDato],[Dato1],[Innh1],[Innh2],[Innh3],[Innh4],[Intern],[Inn], [OldPatient_ID])    SELECT [BID],[SID],[PID],[Dato],[EpiDato],[Dato1],[Innh1],[Innh2],[Innh3],[Innh4],[Intern],[Inn], [OldPatient_ID] FROM Henvisning WHERE [OldPatient_ID] IS NOT NULL " );
                SP_After("Henvisning");

            }
                catch (Exception ex)
                {
                _importError = true;
                // Shows the error and returns; the finally block below still runs, so the live
                // table loses its temporary column.
                HandleError(ex, "Error while importing HenvisningImport");
            }
            finally
            {
                // Runs on success and failure alike, leaving the live table without OldPatient_ID.
                DropColumn("Henvisning", "OldPatient_ID");
            }
        }
        /// <summary>
        /// Drops a column from a dbo table only when INFORMATION_SCHEMA lists it, so calling it for
        /// a column that is absent does nothing. Table and column names are formatted straight into
        /// the statement. Every import step uses it to clear a temporary column before adding it
        /// and again in finally.
        /// </summary>
        private void DropColumn(string table, string column) {
            string Qry = @"
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{0}' AND COLUMN_NAME = '{1}' AND TABLE_SCHEMA='dbo')
    BEGIN
        ALTER TABLE {0} DROP COLUMN {1}
    END";
            Qry = string.Format(Qry, table, column);
            _objMSSQLDM.ExecuteSQL(Qry);
        }
        /// <summary>
        /// Imports NoNAV0807 rows like ImportHenvisning, with two extra remaps: Employee_ID and
        /// Business_ID are translated through EmployeeRefImport and BusinessRefImport, and User_ID
        /// is cleared.
        /// </summary>
        private void ImportNoNav0807()
        {
            try
            {
                // Saves the source patient, employee and business IDs in one pass, before the
                // before-hook and before any remap.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV0807Import SET OldPatient_ID = Patient_ID, OldRespEmployee_ID = Employee_ID, OldRespBusiness_ID = Business_ID ");
                SP_Before("NoNAV0807");
                // Unmatched patients become -1 and are skipped by the Patient_ID > 0 filter on the
                // insert.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV0807Import SET Patient_ID = ISNULL((SELECT ActorID FROM PatientImport WHERE NoNAV0807Import.OldPatient_ID = PatientImport.OldActorID), -1)");
                // The joined UPDATE only touches rows whose old employee appears in
                // EmployeeRefImport; others keep the source Employee_ID. Example:
                // OldRespEmployee_ID 3 with EmployeeRefImport (OldActorID 3, ActorID 58) gives
                // Employee_ID 58.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV0807Import SET NoNAV0807Import.Employee_ID = EmployeeRefImport.ActorID FROM NoNAV0807Import, EmployeeRefImport WHERE NoNAV0807Import.OldRespEmployee_ID = EmployeeRefImport.OldActorID ");
                // Same translation for the business; unmatched rows keep the source Business_ID.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV0807Import SET NoNAV0807Import.Business_ID = BusinessRefImport.ActorID FROM NoNAV0807Import, BusinessRefImport WHERE NoNAV0807Import.OldRespBusiness_ID = BusinessRefImport.OldActorID ");
                // User_ID is cleared for every staged row, so no inserted row keeps the source
                // user.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV0807Import SET User_ID = NULL ");
                // Clears any leftover column so the ALTER below cannot fail on it; live rows start
                // with NULL in the new column.
                DropColumn("NoNAV0807", "OldPatient_ID");
                _objMSSQLDM.ExecuteSQL("ALTER Table NoNAV0807 ADD OldPatient_ID Int ");
                // OldPatient_ID receives the remapped Patient_ID, so every inserted row is marked
                // and older live rows stay NULL.
                _objMSSQLDM.ExecuteSQL("INSERT INTO NoNAV0807 ([User_ID],[Business_ID],[Employee_ID],[Patient_ID],[RegDate],[Field_0_1] ,[Field_0_2],[Field_0_3],[Field_1_1],[Field_1_2],[Field_1_3],[Field_1_4],[Field_1_5_1],[Field_1_5_2],[Field_1_6],[Field_1_7] ,[Field_1_8],[Field_1_9],[Field_2_1],[Field_2_2],[Field_2_3_1],[Field_2_3_2],[Field_2_4],[Field_2_5],[Field_2_6_1],[Field_2_6_2] ,[Field_2_7],[Field_2_8_1],[Field_2_8_2],[Field_2_9],[Field_3_1_1],[Field_3_1_2],[Field_4_1a_1],[Field_4_1a_2],[Field_4_1a_3] ,[Field_4_1b_1],[Field_4_1b_2],[Field_4_1b_3],[Field_4_2_1],[Field_4_2_2],[Field_4_3_1],[Field_4_3_2],[Field_4_4_1],[Field_4_4_2] ,[Field_4_4_3],[Field_4_5],[Field_5],[Field_5_1],[Field_6_1],[Field_6_2],[Field_6_3],[Field_7_2],[Field_8_1_1],[Field_8_1_2],[Field_8_1_3] ,[Field_8_1_4],[Field_8_1_5],[Field_8_1_6],[Field_8_1_7],[Field_8_1_8],[Field_8_2],[Field_8_3],[Field_8_4],[Field_8_5_1],[Field_8_5_2] ,[Field_8_5_3],[Field_8_6],[Field_8_7_1],[Field_8_7_2],[Field_8_8_1],[Field_8_8_2],[Field_8_9],[Field_8_10],[Field_8_11],[Field_8_12_1] ,[Field_8_12_2],[Field_8_13_1],[Field_8_13_2],[Field_8_14_1],[Field_8_14_2],[Field_8_15],[Field_C_1],[Field_C_2],[Field_C_3],[Field_C_4] ,[Field_C_5],[Field_C_6],[Field_C_7],[Field_C_8],[Field_C_9],[Field_C_10],[Field_C_11],[Field_C_12],[OldPatient_ID])    SELECT  [User_ID],[Business_ID],[Employee_ID],[Patient_ID],[RegDate],[Field_0_1] ,[Field_0_2],[Field_0_3],[Field_1_1],[Field_1_2],[Field_1_3],[Field_1_4],[Field_1_5_1],[Field_1_5_2],[Field_1_6],[Field_1_7] ,[Field_1_8],[Field_1_9],[Field_2_1],[Field_2_2],[Field_2_3_1],[Field_2_3_2],[Field_2_4],[Field_2_5],[Field_2_6_1],[Field_2_6_2] ,[Field_2_7],[Field_2_8_1],[Field_2_8_2],[Field_2_9],[Field_3_1_1],[Field_3_1_2],[Field_4_1a_1],[Field_4_1a_2],[Field_4_1a_3] ,[Field_4_1b_1],[Field_4_1b_2],[Field_4_1b_3],[Field_4_2_1],[Field_4_2_2],[Field_4_3_1],[Field_4_3_2],[Field_4_4_1],[Field_4_4_2] ,[Field_4_4_3],[Field_4_5],[Field_5],[Field_5_1],[Field_6_1],[Field_6_2],[Field_6_3],[Field_7_2],[Field_8_1_1],[Field_8_1_2],[Field_8_1_3] ,[Field_8_1_4],[Field_8_1_5],[Field_8_1_6],[Field_8_1_7],[Field_8_1_8],[Field_8_2],[Field_8_3],[Field_8_4],[Field_8_5_1],[Field_8_5_2] ,[Field_8_5_3],[Field_8_6],[Field_8_7_1],[Field_8_7_2],[Field_8_8_1],[Field_8_8_2],[Field_8_9],[Field_8_10],[Field_8_11],[Field_8_12_1] ,[Field_8_12_2],[Field_8_13_1],[Field_8_13_2],[Field_8_14_1],[Field_8_14_2],[Field_8_15],[Field_C_1],[Field_C_2],[Field_C_3],[Field_C_4] ,[Field_C_5],[Field_C_6],[Field_C_7],[Field_C_8],[Field_C_9],[Field_C_10],[Field_C_11],[Field_C_12], [Patient_ID] FROM NoNAV0807Import WHERE Patient_ID > 0");

                // Replaces the staging rows with the rows just inserted, now carrying their live
                // identity values.
                _objMSSQLDM.ExecuteSQL("Delete FROM NoNAV0807Import ");
                _objMSSQLDM.ExecuteSQL("INSERT INTO [NoNAV0807Import] ([User_ID],[Business_ID],[Employee_ID],[Patient_ID],[RegDate],[Field_0_1] ,[Field_0_2],[Field_0_3],[Field_1_1],[Field_1_2],[Field_1_3],[Field_1_4],[Field_1_5_1],[Field_1_5_2],[Field_1_6],[Field_1_7] ,[Field_1_8],[Field_1_9],[Field_2_1],[Field_2_2],[Field_2_3_1],[Field_2_3_2],[Field_2_4],[Field_2_5],[Field_2_6_1],[Field_2_6_2] ,[Field_2_7],[Field_2_8_1],[Field_2_8_2],[Field_2_9],[Field_3_1_1],[Field_3_1_2],[Field_4_1a_1],[Field_4_1a_2],[Field_4_1a_3] ,[Field_4_1b_1],[Field_4_1b_2],[Field_4_1b_3],[Field_4_2_1],[Field_4_2_2],[Field_4_3_1],[Field_4_3_2],[Field_4_4_1],[Field_4_4_2] ,[Field_4_4_3],[Field_4_5],[Field_5],[Field_5_1],[Field_6_1],[Field_6_2],[Field_6_3],[Field_7_2],[Field_8_1_1],[Field_8_1_2],[Field_8_1_3] ,[Field_8_1_4],[Field_8_1_5],[Field_8_1_6],[Field_8_1_7],[Field_8_1_8],[Field_8_2],[Field_8_3],[Field_8_4],[Field_8_5_1],[Field_8_5_2] ,[Field_8_5_3],[Field_8_6],[Field_8_7_1],[Field_8_7_2],[Field_8_8_1],[Field_8_8_2],[Field_8_9],[Field_8_10],[Field_8_11],[Field_8_12_1] ,[Field_8_12_2],[Field_8_13_1],[Field_8_13_2],[Field_8_14_1],[Field_8_14_2],[Field_8_15],[Field_C_1],[Field_C_2],[Field_C_3],[Field_C_4] ,[Field_C_5],[Field_C_6],[Field_C_7],[Field_C_8],[Field_C_9],[Field_C_10],[Field_C_11],[Field_C_12],[OldPatient_ID])    SELECT  [User_ID],[Business_ID],[Employee_ID],[Patient_ID],[RegDate],[Field_0_1] ,[Field_0_2],[Field_0_3],[Field_1_1],[Field_1_2],[Field_1_3],[Field_1_4],[Field_1_5_1],[Field_1_5_2],[Field_1_6],[Field_1_7] ,[Field_1_8],[Field_1_9],[Field_2_1],[Field_2_2],[Field_2_3_1],[Field_2_3_2],[Field_2_4],[Field_2_5],[Field_2_6_1],[Field_2_6_2] ,[Field_2_7],[Field_2_8_1],[Field_2_8_2],[Field_2_9],[Field_3_1_1],[Field_3_1_2],[Field_4_1a_1],[Field_4_1a_2],[Field_4_1a_3] ,[Field_4_1b_1],[Field_4_1b_2],[Field_4_1b_3],[Field_4_2_1],[Field_4_2_2],[Field_4_3_1],[Field_4_3_2],[Field_4_4_1],[Field_4_4_2] ,[Field_4_4_3],[Field_4_5],[Field_5],[Field_5_1],[Field_6_1],[Field_6_2],[Field_6_3],[Field_7_2],[Field_8_1_1],[Field_8_1_2],[Field_8_1_3] ,[Field_8_1_4],[Field_8_1_5],[Field_8_1_6],[Field_8_1_7],[Field_8_1_8],[Field_8_2],[Field_8_3],[Field_8_4],[Field_8_5_1],[Field_8_5_2] ,[Field_8_5_3],[Field_8_6],[Field_8_7_1],[Field_8_7_2],[Field_8_8_1],[Field_8_8_2],[Field_8_9],[Field_8_10],[Field_8_11],[Field_8_12_1] ,[Field_8_12_2],[Field_8_13_1],[Field_8_13_2],[Field_8_14_1],[Field_8_14_2],[Field_8_15],[Field_C_1],[Field_C_2],[Field_C_3],[Field_C_4] ,[Field_C_5],[Field_C_6],[Field_C_7],[Field_C_8],[Field_C_9],[Field_C_10],[Field_C_11],[Field_C_12], [OldPatient_ID] FROM NoNAV0807 WHERE [OldPatient_ID] is not null ");

                SP_After("NoNAV0807");
            }
            catch (Exception ex)
            {
                _importError = true;
                // The finally block still drops the temporary column after the message.
                HandleError(ex, "Error while importing NoNAV0807Import");
            }
            finally
            {
                DropColumn("NoNAV0807", "OldPatient_ID");
            }
        }
        
        /// <summary>
        /// Imports NoNAV08072019 rows by the same steps as ImportNoNav0807: save source IDs, remap
        /// patient, employee and business, clear User_ID, insert rows with a known patient, then
        /// reload the staging table from the rows marked by the temporary OldPatient_ID column.
        /// </summary>
        private void ImportNoNav08072019()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV08072019Import SET OldPatient_ID = Patient_ID, OldRespEmployee_ID = Employee_ID, OldRespBusiness_ID = Business_ID ");
                SP_Before("NoNAV08072019");
                // Unmatched patients become -1 and are excluded by WHERE Patient_ID > 0 in the
                // insert below.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV08072019Import SET Patient_ID = ISNULL((SELECT ActorID FROM PatientImport WHERE NoNAV08072019Import.OldPatient_ID = PatientImport.OldActorID), -1)");
                // Rows whose old employee is missing from EmployeeRefImport keep the source
                // Employee_ID; the business update below behaves the same way.
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV08072019Import SET NoNAV08072019Import.Employee_ID = EmployeeRefImport.ActorID FROM NoNAV08072019Import, EmployeeRefImport WHERE NoNAV08072019Import.OldRespEmployee_ID = EmployeeRefImport.OldActorID ");
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV08072019Import SET NoNAV08072019Import.Business_ID = BusinessRefImport.ActorID FROM NoNAV08072019Import, BusinessRefImport WHERE NoNAV08072019Import.OldRespBusiness_ID = BusinessRefImport.OldActorID ");
                _objMSSQLDM.ExecuteSQL("UPDATE NoNAV08072019Import SET User_ID = NULL ");
                DropColumn("NoNAV08072019", "OldPatient_ID");
                _objMSSQLDM.ExecuteSQL("ALTER Table NoNAV08072019 ADD OldPatient_ID Int ");
                // The final select item, Patient_ID, fills OldPatient_ID with the remapped ID so
                // every inserted row is marked; both column lists are matched by position.
                string Qry = @"
INSERT INTO NoNAV08072019 (User_ID, Business_ID, Employee_ID, Patient_ID, BarCode, RegDate, 
    Field_0, 
    Field_1_1_1, Field_1_1_2, Field_1_2, Field_1_3, Field_1_4, Field_1_5, 
    Field_2_1, Field_2_1_1, Field_2_2, Field_2_3, Field_2_4, 
    Field_3_1_1, Field_3_1_1_1, Field_3_1_2, Field_3_1_3, Field_3_2_1, Field_3_2_1_1, Field_3_2_2, Field_3_2_3, Field_3_3_1, Field_3_3_1_1, Field_3_3_2, Field_3_4, Field_3_5, Field_3_6, Field_3_7, 
    Field_4_1_1, Field_4_1_2, Field_4_1_3, Field_4_2_1, Field_4_2_2, Field_4_2_3, Field_4_2_4, Field_4_3_1, Field_4_3_2, Field_4_3_3, Field_4_3_4, Field_4_4_1, Field_4_4_2, Field_4_4_3, Field_4_5_1, Field_4_5_2, 
    Field_5_1, Field_5_1_1, 
    Field_7_1, Field_7_2, Field_7_3, 
    Field_8_1, Field_8_2, 
    Field_9_1, 
    Field_11_1, 
    Field_11_2, 
    Field_12_2, Field_12_4, Field_12_5, Field_12_6, 
    Field_13_1_1, Field_13_1_2, Field_13_1_3, Field_13_1_4, Field_13_1_5, Field_13_1_6, Field_13_1_7, Field_13_1_8, Field_13_2, Field_13_3, Field_13_4, Field_13_5_1, Field_13_5_2, Field_13_5_3, Field_13_6, 
    Field_13_7_1, Field_13_7_2, Field_13_8_1, Field_13_8_2, Field_13_9, Field_13_10, Field_13_11, Field_13_12_1, Field_13_12_2, Field_13_13_1, Field_13_13_2, Field_13_14_1, Field_13_14_2, Field_13_15,
    OldPatient_ID)

    SELECT User_ID, Business_ID, Employee_ID, Patient_ID, BarCode, RegDate,
        Field_0, 
        Field_1_1_1, Field_1_1_2, Field_1_2, Field_1_3, Field_1_4, Field_1_5, 
        Field_2_1, Field_2_1_1, Field_2_2, Field_2_3, Field_2_4, 
        Field_3_1_1, Field_3_1_1_1, Field_3_1_2, Field_3_1_3, Field_3_2_1, Field_3_2_1_1, Field_3_2_2, Field_3_2_3, Field_3_3_1, Field_3_3_1_1, Field_3_3_2, Field_3_4, Field_3_5, Field_3_6, Field_3_7, 
        Field_4_1_1, Field_4_1_2, Field_4_1_3, Field_4_2_1, Field_4_2_2, Field_4_2_3, Field_4_2_4, Field_4_3_1, Field_4_3_2, Field_4_3_3, Field_4_3_4, Field_4_4_1, Field_4_4_2, Field_4_4_3, Field_4_5_1, Field_4_5_2, 
        Field_5_1, Field_5_1_1, 
        Field_7_1, Field_7_2, Field_7_3, 
        Field_8_1, Field_8_2, 
        Field_9_1, 
        Field_11_1, 
        Field_11_2, 
        Field_12_2, Field_12_4, Field_12_5, Field_12_6, 
        Field_13_1_1, Field_13_1_2, Field_13_1_3, Field_13_1_4, Field_13_1_5, Field_13_1_6, Field_13_1_7, Field_13_1_8, Field_13_2, Field_13_3, Field_13_4, Field_13_5_1, Field_13_5_2, Field_13_5_3, Field_13_6, 
        Field_13_7_1, Field_13_7_2, Field_13_8_1, Field_13_8_2, Field_13_9, Field_13_10, Field_13_11, Field_13_12_1, Field_13_12_2, Field_13_13_1, Field_13_13_2, Field_13_14_1, Field_13_14_2, Field_13_15,
        Patient_ID
    FROM NoNAV08072019Import 
    WHERE Patient_ID > 0";

                _objMSSQLDM.ExecuteSQL(Qry);

                // Empties the staging table before it is refilled from the marked live rows.
                _objMSSQLDM.ExecuteSQL("DELETE FROM NoNAV08072019Import ");

                // Copies back only rows with OldPatient_ID set, which are the rows inserted above
                // since the column was added empty.
                Qry = @"
INSERT INTO NoNAV08072019Import (User_ID, Business_ID, Employee_ID, Patient_ID, BarCode, RegDate, 
    Field_0, 
    Field_1_1_1, Field_1_1_2, Field_1_2, Field_1_3, Field_1_4, Field_1_5, 
    Field_2_1, Field_2_1_1, Field_2_2, Field_2_3, Field_2_4, 
    Field_3_1_1, Field_3_1_1_1, Field_3_1_2, Field_3_1_3, Field_3_2_1, Field_3_2_1_1, Field_3_2_2, Field_3_2_3, Field_3_3_1, Field_3_3_1_1, Field_3_3_2, Field_3_4, Field_3_5, Field_3_6, Field_3_7, 
    Field_4_1_1, Field_4_1_2, Field_4_1_3, Field_4_2_1, Field_4_2_2, Field_4_2_3, Field_4_2_4, Field_4_3_1, Field_4_3_2, Field_4_3_3, Field_4_3_4, Field_4_4_1, Field_4_4_2, Field_4_4_3, Field_4_5_1, Field_4_5_2, 
    Field_5_1, Field_5_1_1, 
    Field_7_1, Field_7_2, Field_7_3, 
    Field_8_1, Field_8_2, 
    Field_9_1, 
    Field_11_1, 
    Field_11_2, 
    Field_12_2, Field_12_4, Field_12_5, Field_12_6, 
    Field_13_1_1, Field_13_1_2, Field_13_1_3, Field_13_1_4, Field_13_1_5, Field_13_1_6, Field_13_1_7, Field_13_1_8, Field_13_2, Field_13_3, Field_13_4, Field_13_5_1, Field_13_5_2, Field_13_5_3, Field_13_6, 
    Field_13_7_1, Field_13_7_2, Field_13_8_1, Field_13_8_2, Field_13_9, Field_13_10, Field_13_11, Field_13_12_1, Field_13_12_2, Field_13_13_1, Field_13_13_2, Field_13_14_1, Field_13_14_2, Field_13_15,
    OldPatient_ID) 

    SELECT User_ID, Business_ID, Employee_ID, Patient_ID, BarCode, RegDate,
        Field_0, 
        Field_1_1_1, Field_1_1_2, Field_1_2, Field_1_3, Field_1_4, Field_1_5, 
        Field_2_1, Field_2_1_1, Field_2_2, Field_2_3, Field_2_4, 
        Field_3_1_1, Field_3_1_1_1, Field_3_1_2, Field_3_1_3, Field_3_2_1, Field_3_2_1_1, Field_3_2_2, Field_3_2_3, Field_3_3_1, Field_3_3_1_1, Field_3_3_2, Field_3_4, Field_3_5, Field_3_6, Field_3_7, 
        Field_4_1_1, Field_4_1_2, Field_4_1_3, Field_4_2_1, Field_4_2_2, Field_4_2_3, Field_4_2_4, Field_4_3_1, Field_4_3_2, Field_4_3_3, Field_4_3_4, Field_4_4_1, Field_4_4_2, Field_4_4_3, Field_4_5_1, Field_4_5_2, 
        Field_5_1, Field_5_1_1, 
        Field_7_1, Field_7_2, Field_7_3, 
        Field_8_1, Field_8_2, 
        Field_9_1, 
        Field_11_1, 
        Field_11_2, 
        Field_12_2, Field_12_4, Field_12_5, Field_12_6, 
        Field_13_1_1, Field_13_1_2, Field_13_1_3, Field_13_1_4, Field_13_1_5, Field_13_1_6, Field_13_1_7, Field_13_1_8, Field_13_2, Field_13_3, Field_13_4, Field_13_5_1, Field_13_5_2, Field_13_5_3, Field_13_6, 
        Field_13_7_1, Field_13_7_2, Field_13_8_1, Field_13_8_2, Field_13_9, Field_13_10, Field_13_11, Field_13_12_1, Field_13_12_2, Field_13_13_1, Field_13_13_2, Field_13_14_1, Field_13_14_2, Field_13_15,
        OldPatient_ID
    FROM NoNAV08072019 
    WHERE OldPatient_ID IS NOT NULL";

                _objMSSQLDM.ExecuteSQL(Qry);

                SP_After("NoNAV08072019");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex, "Error while importing NoNAV08072019Import");
            }
            finally
            {
                // Removes the marker column on success and failure alike.
                DropColumn("NoNAV08072019", "OldPatient_ID");
            }
        }

        /// <summary>
        /// Creates the staging tables and bulk-copies source data into them. The employee and
        /// business reference tables and the Patient and Customer tables are always copied; the
        /// other tables only for the areas whose flag is true. Tables copied with a log table
        /// (Patient, Customer, Health, Journal, Recall, Booking) get an empty ImportLog companion
        /// for rejected rows. dsImportData must contain every table named for the enabled areas; a
        /// missing one yields null from Tables[name] and the rename in the helper throws
        /// NullReferenceException.
        /// </summary>
        private void BulkCopyFromAccessToSQL(DataSet dsImportData, bool healthData, bool journalData, bool recallData, bool bookingData)
        {
            // Both reference tables come first; they read the Employee and Business DataTables,
            // which are never renamed.
            CreateEmployeeRefImportAndBulkCopyData(dsImportData);
            CreateBusinessRefImportAndBulkCopyData(dsImportData);
            //Patient
            CreateImportAndLogTableAndBulkCopyData("Patient", dsImportData);
            CreateImportAndLogTableAndBulkCopyData("Customer", dsImportData);

            //Health
            if (healthData)
            {
                // Health and its three child tables are copied together; ImportHealth,
                // UpdateAndCreateHealthFields and UpdateHealthProp read all four.
                CreateImportAndLogTableAndBulkCopyData("Health", dsImportData);
                CreateImportTableAndBulkCopyData("HealthProp", dsImportData);
                CreateImportTableAndBulkCopyData("HealthField", dsImportData);
                CreateImportTableAndBulkCopyData("UseOfMedicament", dsImportData);
            }

            //Journal
            if (journalData)
            {
                CreateImportTableAndBulkCopyData("PeriodontalEx", dsImportData);
                CreateImportTableAndBulkCopyData("Endo", dsImportData);
                CreateImportTableAndBulkCopyData("TraumeD", dsImportData);
                CreateImportTableAndBulkCopyData("TraumeU", dsImportData);
                CreateImportAndLogTableAndBulkCopyData("Journal", dsImportData);
                CreateImportTableAndBulkCopyData("MaterialItem", dsImportData);
                CreateImportTableAndBulkCopyData("kjoBilder", dsImportData);
                CreateImportTableAndBulkCopyData("kjoDiverse", dsImportData);
                CreateImportTableAndBulkCopyData("kjoEval", dsImportData);
                CreateImportTableAndBulkCopyData("kjoFunksjon", dsImportData);
                CreateImportTableAndBulkCopyData("kjoKasus", dsImportData);
                CreateImportTableAndBulkCopyData("kjoKlinisk", dsImportData);
                CreateImportTableAndBulkCopyData("kjoKlinisk1", dsImportData);
                CreateImportTableAndBulkCopyData("kjoModell", dsImportData);
                CreateImportTableAndBulkCopyData("kjoProfil", dsImportData);
                CreateImportTableAndBulkCopyData("kjoRontgen", dsImportData);
                CreateImportTableAndBulkCopyData("NoNAV0807", dsImportData);
                CreateImportTableAndBulkCopyData("NoNAV08072019", dsImportData);
                CreateImportTableAndBulkCopyData("Henvisning", dsImportData);

            }

            //Recall
            if (recallData)
            {
                CreateImportAndLogTableAndBulkCopyData("Recall", dsImportData);
                CreateImportTableAndBulkCopyData("RecallSetting", dsImportData);
                CreateImportTableAndBulkCopyData("RecallTimeDesires", dsImportData);
            }

            //Booking
            if (bookingData)
            {
                CreateImportAndLogTableAndBulkCopyData("Booking", dsImportData);
            }
        }
        /// <summary>
        /// Recreates the staging table, renames the DataTable to the same name and bulk-copies it,
        /// so BulkCopyIntoTable finds the DataTable and the SQL table under one name. The rename
        /// changes the caller's DataSet: afterwards Tables[tableName] returns null, so a second
        /// call for the same name throws.
        /// </summary>
        private void CreateImportTableAndBulkCopyData(string tableName, DataSet dsImportData)
        {
            string importTable = tableName + "Import";
            CreateSQLImportTable(importTable);
            dsImportData.Tables[tableName].TableName = importTable;
            BulkCopyIntoTable(dsImportData, importTable);
        }
        /// <summary>
        /// Same as CreateImportTableAndBulkCopyData, but also recreates the log table. Example:
        /// "Journal" gives JournalImport and JournalImportLog.
        /// </summary>
        private void CreateImportAndLogTableAndBulkCopyData(string tableName, DataSet dsImportData)
        {
            string importTable = tableName + "Import";
            string logTable = importTable + "Log";
            CreateSQLImportTable(importTable, logTable);
            dsImportData.Tables[tableName].TableName = importTable;
            BulkCopyIntoTable(dsImportData, importTable);
        }
        /// <summary>
        /// Recreates BusinessRefImport and fills ActorID and BusinessLicenseID from the Business
        /// DataTable; CreateBusinessRefImportTables later turns it into the source-to-local
        /// business map.
        /// </summary>
        private void CreateBusinessRefImportAndBulkCopyData(DataSet dsImportData)
        {
            if (_objMSSQLDM.ObjectExist(ObjectType.Table, "BusinessRefImport", "BusinessRefImport"))
            {
                DM.DeleteTable("BusinessRefImport");
            }
            DM.CreateImportTable(_loginInfo, "BusinessRefImport");
            BulkcopyBusinessRefImport(dsImportData, "BusinessRefImport");
        }
        /// <summary>
        /// Recreates EmployeeRefImport and fills ActorID and EmployeeLicenseID from the Employee
        /// DataTable; CreateEmployeeRefImportTables later turns it into the source-to-local
        /// employee map.
        /// </summary>
        private void CreateEmployeeRefImportAndBulkCopyData(DataSet dsImportData)
        {
            if (_objMSSQLDM.ObjectExist(ObjectType.Table, "EmployeeRefImport", "EmployeeRefImport"))
            {
                DM.DeleteTable("EmployeeRefImport");
            }
            DM.CreateImportTable(_loginInfo, "EmployeeRefImport");
            BulkcopyEmplyeeRefImport(dsImportData, "EmployeeRefImport");
        }
        /// <summary>
        /// Runs the optional before-hook for a step: a stored procedure named with the fixed
        /// before-prefix followed by tableName, executed only if it exists. The label is not always
        /// a table name (Traume, Material, RecallTimeDesiresImport), so a hook must be named after
        /// the label the step passes.
        /// </summary>
        private void SP_Before(string tableName)
        {
            string spName = "SP_OPUS_Before_" + tableName;
            if (_objMSSQLDM.ObjectExist(ObjectType.StoredProcedure, "", spName))
            {
                _objMSSQLDM.ExecuteSQL("Exec " + spName);
            }
        }
        /// <summary>
        /// After-hook counterpart of SP_Before. In ImportRecall, ImportRecallSettings,
        /// ImportRecallTimeDesires and ImportJournal it runs before the final insert, so a hook
        /// there can still alter the staging rows that get inserted.
        /// </summary>
        private void SP_After(string tableName)
        {
            string spName = "SP_OPUS_After_" + tableName;
            if (_objMSSQLDM.ObjectExist(ObjectType.StoredProcedure, "", spName))
            {
                _objMSSQLDM.ExecuteSQL("Exec " + spName);
            }
        }
        /// <summary>
        /// Wraps text, EOF flag and value in a ProgressResult and passes it to the callback; with
        /// no callback nothing happens.
        /// </summary>
        private void writeProgressInfo(string text, bool EOF, int value)
        {
            if (_progressInfo != null)
            {
                ProgressResult progressResult = new ProgressResult();
                progressResult.progressText = text;
                progressResult.EOF = EOF;
                progressResult.progressValue = value;
                _progressInfo(progressResult);
            }
        }
        /// <summary>
        /// Saves business rows from the Business DataTable through
        /// BusinessModifier.SaveBusinessImport after checking each row's license ID. It works on a
        /// copy, so the caller's table keeps its row states; rows for which CheckBusinessExists
        /// returns a positive value are marked Added and set inactive with an inactive license, and
        /// every other row stays Unchanged. Returns how many rows were marked.
        /// </summary>
        private int CreateMissingBusiness(ref DataSet ds)
        {
            List<int> actorID = new List<int>();
            int missingCount = 0;
            BusinessFetcher BF = new BusinessFetcher();
            BusinessModifier BM = new BusinessModifier();
            BF.LoginInfo = _loginInfo;
            BM.LoginInfo = _loginInfo;
            DataSet dsMissing = new DataSet();
            // Copy keeps the rows' current states; AcceptChanges then makes them all Unchanged,
            // which SetAdded requires, since it throws InvalidOperationException on rows in any
            // other state.
            dsMissing.Tables.Add(ds.Tables["Business"].Copy());
            dsMissing.Tables["Business"].AcceptChanges();
            for (int i = 0; i < dsMissing.Tables["Business"].Rows.Count; i++)
            {
                // The cast throws if BusinessLicenseID is DBNull or not an int. The list holds
                // exactly one ID per check and is cleared after it.
                actorID.Add((int)dsMissing.Tables["Business"].Rows[i]["BusinessLicenseID"]);
                if (BF.CheckBusinessExists(actorID) > 0)
                {
                    dsMissing.Tables["Business"].Rows[i].SetAdded();
                    dsMissing.Tables["Business"].Rows[i]["Active"] = false;
                    dsMissing.Tables["Business"].Rows[i]["ActiveLicense"] = false;
                    missingCount++;
                }
                actorID.Clear();
            }
            // The whole copy is handed over, Added and Unchanged rows alike.
            BM.SaveBusinessImport(dsMissing);
            return missingCount;
        }
        /// <summary>
        /// Employee counterpart of CreateMissingBusiness: rows for which CheckEmployeeExists
        /// returns a positive value are marked Added, made inactive with an inactive license and
        /// counted; the copy is then passed to EmployeeModifier.SaveEmployeeImport.
        /// </summary>
        private int CreateMissingEmployee(ref DataSet ds)
        {
            List<int> actorID = new List<int>();
            int missingCount = 0;
            EmployeeFetcher EF = new EmployeeFetcher();
            EmployeeModifier EM = new EmployeeModifier();
            EF.LoginInfo = _loginInfo;
            EM.LoginInfo = _loginInfo;
            DataSet dsMissing = new DataSet();
            dsMissing.Tables.Add(ds.Tables["Employee"].Copy());
            // Rows must be Unchanged before SetAdded below can be called on them.
            dsMissing.Tables["Employee"].AcceptChanges();
            for (int i = 0; i < dsMissing.Tables["Employee"].Rows.Count; i++)
            {
                // The cast throws if EmployeeLicenseID is DBNull or not an int.
                actorID.Add((int)dsMissing.Tables["Employee"].Rows[i]["EmployeeLicenseID"]);
                if (EF.CheckEmployeeExists(actorID) > 0)
                {
                    dsMissing.Tables["Employee"].Rows[i].SetAdded();
                    dsMissing.Tables["Employee"].Rows[i]["Active"] = false;
                    dsMissing.Tables["Employee"].Rows[i]["ActiveLicense"] = false;
                    missingCount++;
                }
                actorID.Clear();
            }
            EM.SaveEmployeeImport(dsMissing);
            return missingCount;
        }
        /// <summary>
        /// Turns EmployeeRefImport into the employee map: OldActorID keeps the source ID and
        /// ActorID becomes the local EmployeeActor ID with the same license ID. Rows whose license
        /// has no local actor keep the source ID in both columns. Example: source employee 7 with
        /// license 1234, stored locally as actor 52, becomes (OldActorID 7, ActorID 52).
        /// </summary>
        private void CreateEmployeeRefImportTables()
        {
            // Must run before the next statement, which overwrites ActorID.
            _objMSSQLDM.ExecuteSQL("Update EmployeeRefImport set OldActorID =  ActorID ");
            _objMSSQLDM.ExecuteSQL("Update EmployeeRefImport set EmployeeRefImport.ActorID =  EmployeeActor.ActorID FROM EmployeeRefImport, EmployeeActor WHERE  EmployeeRefImport.EmployeeLicenseID = EmployeeActor.EmployeeLicenseID ");
        }
        /// <summary>
        /// Business counterpart: OldActorID gets the source ID and ActorID the local BusinessActor
        /// ID with the same BusinessLicenseID; unmatched rows keep the source ID.
        /// </summary>
        private void CreateBusinessRefImportTables()
        {
            _objMSSQLDM.ExecuteSQL("Update BusinessRefImport set OldActorID =  ActorID ");
            _objMSSQLDM.ExecuteSQL("Update BusinessRefImport set BusinessRefImport.ActorID =  BusinessActor.ActorID FROM BusinessRefImport, BusinessActor WHERE  BusinessRefImport.BusinessLicenseID = BusinessActor.BusinessLicenseID ");
        }
        /// <summary>
        /// Prepares PatientImport and writes it to the live tables. Rows are flagged with ErrorCode
        /// 1 (no last name) or 6 (a live MainActor has the same BirthDate and PersonalNo), moved to
        /// PatientImportLog and deleted; the rest go to
        /// PatientModifier.UpdatePatientImportToSource. Later steps read PatientImport.ActorID by
        /// OldActorID as the new patient ID and fall back to PatientImportLog.ActorID, which for
        /// ErrorCode 6 rows is the matching existing patient. Returns the rows left in
        /// PatientImport, or 0 when an exception was caught.
        /// </summary>
        private int ImportPatient(int userID, int newEmployeeID, int newBusinessID, bool preserveCustomerNo)
        {
            PatientFetcher objPatientFetcher = new PatientFetcher();
            PatientModifier objPatientModifier = new PatientModifier();

            objPatientFetcher.LoginInfo = _loginInfo;
            objPatientModifier.LoginInfo = _loginInfo;

            string lastsql = "";
            int countPatients = 0;
            
            try
            {
                // Saves the source patient, employee and business IDs before they are overwritten
                // below.
                _objMSSQLDM.ExecuteSQL("Update PatientImport set OldActorID = ActorID , OldRespEmployee_ID = RespEmployee_ID , OldRespBusiness_ID = RespBusiness_ID");
                // ActorID starts at 0 for every row; before the save, only the duplicate check
                // below puts an existing patient's ID here.
                _objMSSQLDM.ExecuteSQL("Update PatientImport set ActorID = 0");
                // Resets the error flag and Protected for every row before the checks.
                _objMSSQLDM.ExecuteSQL("Update PatientImport set ErrorCode = 0");
                _objMSSQLDM.ExecuteSQL("Update PatientImport set Protected = 0");

                // A non-zero newEmployeeID assigns that employee to every patient; 0 translates
                // each patient's employee through EmployeeRefImport, and rows whose employee is
                // not there keep the source ID.
                if (newEmployeeID != 0)
                {
                    _objMSSQLDM.ExecuteSQL("Update PatientImport set RespEmployee_ID = " + newEmployeeID.ToString());
                }
                else
                {
                    _objMSSQLDM.ExecuteSQL("Update PatientImport set PatientImport.RespEmployee_ID = EmployeeRefImport.ActorID FROM PatientImport,  EmployeeRefImport WHERE PatientImport.OldRespEmployee_ID = EmployeeRefImport.OldActorID ");
                }
                // Same rule for the business: a non-zero newBusinessID for every row, otherwise
                // the BusinessRefImport map with unmatched rows unchanged.
                if (newBusinessID != 0)
                {
                    _objMSSQLDM.ExecuteSQL("Update PatientImport set RespBusiness_ID = " + newBusinessID.ToString());
                }
                else
                {
                    _objMSSQLDM.ExecuteSQL("Update PatientImport set PatientImport.RespBusiness_ID = BusinessRefImport.ActorID FROM PatientImport, BusinessRefImport WHERE PatientImport.OldRespBusiness_ID = BusinessRefImport.OldActorID ");
                }

                // Only a NULL LastName is flagged here; ErrorCode 1 rows are excluded from the
                // duplicate check below.
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET ErrorCode = 1 WHERE LastName is null AND ErrorCode = 0");
                // These two columns are cleared for every row, so no saved patient carries these
                // source references.
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET EconomicResp_ID = NULL");
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET ShowPhone_ID  = NULL");
                // A patient is a duplicate when both BirthDate and PersonalNo are set and equal
                // those of a MainActor row; it takes that actor's ID and ErrorCode 6. Example: a
                // staged row whose BirthDate and PersonalNo equal those of MainActor 900 gets
                // ActorID 900 and ErrorCode 6.
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET PatientImport.ActorID = MainActor.ActorID, ErrorCode = 6 From PatientImport, MainActor WHERE NOT PatientImport.BirthDate IS NULL AND NOT PatientImport.PersonalNo IS NULL AND PatientImport.Birthdate = MainActor.BirthDate and PatientImport.PersonalNo = MainActor.PersonalNo AND ErrorCode <> 1");

                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET EconomicResp_ID = NULL");
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport SET ShowPhone_ID  = NULL");
                // Drops the log table made by the bulk copy and rebuilds it with SELECT INTO, so
                // it has exactly PatientImport's columns, including the ErrorCode, OldActorID and
                // ActorID values set above. The DROP needs the table to exist, which
                // CreateImportAndLogTableAndBulkCopyData ensures.
                _objMSSQLDM.ExecuteSQL("DROP TABLE PatientImportLog");
                // Rows with ErrorCode 6 keep the existing patient's ActorID in the log; ErrorCode
                // 1 rows keep 0. The recall, journal, health and booking steps look up this log
                // when PatientImport has no match.
                _objMSSQLDM.ExecuteSQL("SELECT * INTO dbo.PatientImportLog FROM PatientImport WHERE ErrorCode > 0");
                _objMSSQLDM.ExecuteSQL("DELETE FROM PatientImport WHERE ErrorCode > 0");

                // Every remaining row is flagged for import and gets the current date where
                // RegDate or RevDate is missing.
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport  SET Import = 1 ");
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport  SET RegDate = GetDate() WHERE RegDate IS NULL ");
                _objMSSQLDM.ExecuteSQL("UPDATE PatientImport  SET RevDate = GetDate() WHERE RevDate IS NULL ");
                
                // Only userID and preserveCustomerNo reach the modifier inside
                // InsertPatientImportTable.
                InsertPatientImportTable(true, userID, preserveCustomerNo);
            }
            catch (Exception ex)
            {
                // A failure stops the remaining patient statements; ImportData still runs the
                // later steps, which then join against whatever PatientImport holds.
                _importError = true;
                HandleError(ex);
                return 0;
            }
            // COUNT(*) returns an int, so the cast of the scalar holds; the two ref arguments are
            // filled by ExecuteSQLScalar and not read here.
            return (int)_objMSSQLDM.ExecuteSQLScalar("SELECT COUNT(*) FROM PatientImport", ref countPatients, ref lastsql);
        }
        /// <summary>
        /// Produces the next four-character code from a counter kept in the regSetting row with
        /// Setting_ID 42, saves it back and returns it. Positions 0, 1 and 3 count like an odometer
        /// with position 3 changing fastest; position 2 is overwritten with iSex on every
        /// increment. The stored value needs at least four characters for the Substring calls.
        /// </summary>
        private string SEGetTempSSN(string iSex)
        {
            string lastsql = "";
            int countSeTempSSN = 0;

            object resultObject = _objMSSQLDM.ExecuteSQLScalar("SELECT SettingValue FROM regSetting WHERE Setting_ID = 42", ref countSeTempSSN, ref lastsql);
            string sSEtempSSN = resultObject.ToString();

            // No stored value yet: the counter starts at "AA" + iSex + "A" (with iSex "1" that is
            // "AA1A") and is saved as is.
            if (sSEtempSSN == "")
            {
                sSEtempSSN = "AA" + iSex + "A";
                // Single quotes are doubled so the value stays a valid SQL string literal.
                _objMSSQLDM.ExecuteSQL("UPDATE regSetting SET SettingValue = '" + sSEtempSSN.Replace("'", "''") + "' WHERE Setting_ID = 42");
                return sSEtempSSN;
            }
            else
            {
                // Walks positions 3, 1 and 0, skipping position 2, which holds iSex rather than a
                // counter character.
                for (int i = 3; i >= 0; i--)
                {
                    if (i != 2)
                    {
                        // A position below Z is advanced by one character code and the walk stops
                        // with a save; a Z rolls back to A and the walk carries on to the next
                        // position to the left.
                        if (sSEtempSSN.Substring(i, 1) != "Z")
                        {
                            if (i == 0)
                            {
                                sSEtempSSN = Functions.Chr(Functions.Asc(char.Parse(sSEtempSSN.Substring(i, 1))) + 1).ToString() + sSEtempSSN.Substring(1, 3);
                            }
                            else if (i != 3)
                            {
                                // Rebuilds the string around position 1: the leading character,
                                // the advanced character, then the two characters after it.
                                sSEtempSSN = sSEtempSSN.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(sSEtempSSN.Substring(i, 1))) + 1).ToString() + sSEtempSSN.Substring(i + 1, 3 - i);
                            }
                            else
                            {
                                sSEtempSSN = sSEtempSSN.Substring(0, i) + Functions.Chr(Functions.Asc(char.Parse(sSEtempSSN.Substring(i, 1))) + 1).ToString();
                            }
                            // Rewrites position 2 with the current iSex, so the sex character
                            // follows the caller whichever position was advanced. Example: stored
                            // "AA1Z" with iSex "1" rolls position 3 to A, advances position 1 and
                            // saves "AB1A".
                            sSEtempSSN = sSEtempSSN.Substring(0, 2) + iSex + sSEtempSSN.Substring(3, 1);
                            _objMSSQLDM.ExecuteSQL("UPDATE regSetting SET SettingValue = '" + sSEtempSSN.Replace("'", "''") + "' WHERE Setting_ID = 42");
                            return sSEtempSSN;
                        }
                        else
                        {
                            // Roll-over branch: the Z at position i becomes A while the other
                            // characters are kept, and the loop moves on.
                            if (i == 0)
                            {
                                sSEtempSSN = "A" + sSEtempSSN.Substring(1, 3);
                            }
                            else if (i != 3)
                            {
                                sSEtempSSN = sSEtempSSN.Substring(0, i) + "A" + sSEtempSSN.Substring(i + 1, 3 - i);
                            }
                            else
                            {
                                sSEtempSSN = sSEtempSSN.Substring(0, i) + "A";
                            }
                        }
                    }
                }
            }
            return sSEtempSSN;
        }
        /// <summary>
        /// Hands the staged patients to PatientModifier.UpdatePatientImportToSource with the
        /// customer-number flag inverted: preserveCustomerNo true passes false.
        /// </summary>
        private void InsertPatientImportTable(bool addImportColumn, int userID, bool preserveCustomerNo)
        {
            PatientModifier objPatientModifier = new PatientModifier();
            objPatientModifier.LoginInfo = _loginInfo;

            objPatientModifier.UpdatePatientImportToSource(!preserveCustomerNo, userID);
        }
        /// <summary>
        /// Prepares CustomerImport and writes it through
        /// CustomerModifier.UpdateCustomerImportToSource. Rows without a last name (ErrorCode 1) or
        /// matching an existing Customer by BirthDate and PersonalNo (ErrorCode 6) are moved to
        /// CustomerImportLog and deleted; the rest are flagged for import with CreationType 2. A
        /// temporary OldActorID column exists on MainActor only while the modifier call runs.
        /// </summary>
        private int ImportCustomer(int newEmployeeID, int newBusinessID, bool setCustomerNo)
        {
            CustomerModifier objCustomerModifier = new CustomerModifier();
            objCustomerModifier.LoginInfo = _loginInfo;

            try
            {
                // Saves source IDs and resets ActorID, ErrorCode and CreationType for every row
                // before the checks.
                _objMSSQLDM.ExecuteSQL("Update CustomerImport set OldActorID = ActorID ");
                _objMSSQLDM.ExecuteSQL("Update CustomerImport set ActorID = 0");
                _objMSSQLDM.ExecuteSQL("Update CustomerImport set ErrorCode = 0");
                _objMSSQLDM.ExecuteSQL("Update CustomerImport set CreationType = 2");

                // Unlike the patient check, COALESCE makes a NULL and an empty LastName both count
                // as missing.
                _objMSSQLDM.ExecuteSQL("UPDATE CustomerImport SET ErrorCode = 1 WHERE COALESCE(LastName, '') = '' AND ErrorCode = 0");
                
                // The subquery collects the OldActorID of staged customers whose BirthDate and
                // PersonalNo equal a live Customer row; every staged row with one of those IDs and
                // both fields set is flagged 6.
                _objMSSQLDM.ExecuteSQL("UPDATE CustomerImport SET ErrorCode = 6 WHERE NOT BirthDate IS NULL AND NOT PersonalNo IS NULL AND OldActorID IN (SELECT C2.OldActorID FROM Customer AS C JOIN CustomerImport AS C2 ON C.BirthDate=C2.BirthDate AND C.PersonalNo = C2.PersonalNo) ");	
                
                // The log is rebuilt from CustomerImport with SELECT INTO, so its columns follow
                // CustomerImport exactly; the DROP relies on the log table made during the bulk
                // copy.
                _objMSSQLDM.ExecuteSQL("DROP TABLE CustomerImportLog");
                _objMSSQLDM.ExecuteSQL("SELECT * INTO dbo.CustomerImportLog FROM CustomerImport WHERE ErrorCode > 0");
                _objMSSQLDM.ExecuteSQL("DELETE FROM CustomerImport WHERE ErrorCode > 0");

                _objMSSQLDM.ExecuteSQL("UPDATE CustomerImport  SET Import = 1 ");
                _objMSSQLDM.ExecuteSQL("UPDATE CustomerImport  SET RegDate = GetDate() WHERE RegDate IS NULL ");
                _objMSSQLDM.ExecuteSQL("UPDATE CustomerImport  SET RevDate = GetDate() WHERE RevDate IS NULL ");
                
                // Clears any leftover column so the ALTER below cannot fail; live MainActor rows
                // start with NULL in it.
                DropColumn("MainActor", "OldActorID");
                _objMSSQLDM.ExecuteSQL("ALTER Table MainActor ADD OldActorID Int ");
                // setCustomerNo, newEmployeeID and newBusinessID are passed through unchanged.
                objCustomerModifier.UpdateCustomerImportToSource(setCustomerNo,  newEmployeeID, newBusinessID);
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
                return 0;
            }
            finally
            {
                // Removes the temporary MainActor column whether the save succeeded or not.
                DropColumn("MainActor", "OldActorID");
            }
            string Qry = "";
            int count = 0;
            return (int)_objMSSQLDM.ExecuteSQLScalar("SELECT COUNT(*) FROM PatientImport", ref count, ref Qry);
        }
        /// <summary>
        /// Imports RecallImport: remaps patient, employee and business, drops rows whose RecallGUID
        /// already exists live, logs and drops rows with no usable NextRecall or no known patient,
        /// then inserts the rest into Recall. Defaults are applied on the way: RecallInterval 12,
        /// BookingDuration 30, and Notes set to Imported on every row.
        /// </summary>
        private void ImportRecall(int newEmployeeID, int newBusinessID)
        {
            try
            {
                // OldActorID here holds the source patient ID; it is the key for both patient
                // lookups below.
                _objMSSQLDM.ExecuteSQL("Update RecallImport set OldActorID = Patient_ID , OldRespEmployee_ID = Employee_ID , OldRespBusiness_ID = Business_ID");
                // Patient_ID starts at 0 so rows that neither lookup fills are caught by the
                // Patient_ID = 0 filter further down.
                _objMSSQLDM.ExecuteSQL("Update RecallImport set Patient_ID = 0");
                SP_Before("Recall");

                // A non-zero newEmployeeID (ImportData passes newRecallEmployeeID) sets every
                // recall's employee; 0 translates through EmployeeRefImport and leaves unmatched
                // rows on the source ID.
                if (newEmployeeID != 0)
                {
                    _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Employee_ID = " + newEmployeeID.ToString());
                }
                else
                {
                    _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Employee_ID = EmployeeRefImport.ActorID FROM RecallImport,  EmployeeRefImport WHERE RecallImport.OldRespEmployee_ID = EmployeeRefImport.OldActorID ");
                }
                // Same rule for the business: a fixed ID when non-zero, otherwise
                // BusinessRefImport.
                if (newBusinessID != 0)
                {
                    _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Business_ID = " + newBusinessID.ToString());
                }
                else
                {
                    _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Business_ID = BusinessRefImport.ActorID FROM RecallImport, BusinessRefImport WHERE RecallImport.OldRespBusiness_ID = BusinessRefImport.OldActorID ");
                }

                // First lookup: patients saved in this run. Example: OldActorID 17 with
                // PatientImport (OldActorID 17, ActorID 412) gives Patient_ID 412.
                _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Patient_ID = PatientImport.ActorID FROM RecallImport, PatientImport WHERE RecallImport.OldActorID = PatientImport.OldActorID");
                // Second lookup: patients moved to the log. A duplicate (ErrorCode 6) carries the
                // existing patient's ID, so its recalls attach to that patient; a row rejected for
                // a missing name carries 0, which leaves Patient_ID at 0.
                _objMSSQLDM.ExecuteSQL("Update RecallImport set RecallImport.Patient_ID = PatientImportLog.ActorID FROM RecallImport, PatientImportLog WHERE RecallImport.OldActorID = PatientImportLog.OldActorID and PatientImportLog.OldActorID <> 0 and PatientImportLog.OldActorID is not null ");
                
                // Drops a leftover Import column so the ALTER succeeds; the new column is NULL in
                // every row.
                DropColumn("RecallImport", "Import");
                _objMSSQLDM.ExecuteSQL("ALTER TABLE RecallImport ADD Import bit ");

                StringBuilder sb = new StringBuilder();
                // Rows whose RecallGUID already exists in Recall get Import = 0; all other rows
                // keep NULL, and only the 0 rows are deleted below.
                sb.AppendLine("UPDATE RecallImport SET Import = 0 FROM RecallImport ");
                sb.AppendLine("INNER JOIN Recall ON RecallImport.RecallGUID = Recall.RecallGUID ");

                _objMSSQLDM.ExecuteSQL(sb.ToString());
                // BookingModel_ID is cleared for every row, so no inserted recall keeps the source
                // booking model.
                _objMSSQLDM.ExecuteSQL("UPDATE RecallImport SET BookingModel_ID = NULL");
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallImport WHERE Import = 0");

                // The default interval is applied before the remaining rows are logged or
                // inserted, so logged rows carry it too.
                _objMSSQLDM.ExecuteSQL("UPDATE RecallImport SET RecallInterval = 12 WHERE RecallInterval IS NULL");
                // ISDATE returns 0 for NULL as well as for values it cannot read as a date, so
                // rows with no NextRecall are logged and removed here too.
                _objMSSQLDM.ExecuteSQL("INSERT INTO RecallImportLog ([RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[LastRecall],[NextRecall],[BookingDuration],[SchedulerText],[Notes],[OldActorID],[OldRespBusiness_ID],[OldRespEmployee_ID]) SELECT [RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[LastRecall],[NextRecall],[BookingDuration],[SchedulerText],[Notes],[OldActorID],[OldRespBusiness_ID],[OldRespEmployee_ID] FROM RecallImport WHERE ISDATE(NextRecall) = 0");
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallImport WHERE ISDATE(NextRecall) = 0");

                // A missing BookingDuration defaults to 30 before the patient check.
                _objMSSQLDM.ExecuteSQL("UPDATE RecallImport SET BookingDuration = 30 WHERE BookingDuration IS NULL");
                // Rows whose patient was found in neither PatientImport nor the log, or was
                // rejected for a missing name, are logged and then deleted.
                _objMSSQLDM.ExecuteSQL("INSERT INTO RecallImportLog ([RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[LastRecall],[NextRecall],[BookingDuration],[SchedulerText],[Notes],[OldActorID],[OldRespBusiness_ID],[OldRespEmployee_ID]) SELECT [RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[LastRecall],[NextRecall],[BookingDuration],[SchedulerText],[Notes],[OldActorID],[OldRespBusiness_ID],[OldRespEmployee_ID] FROM RecallImport WHERE Patient_ID = 0");
                _objMSSQLDM.ExecuteSQL("DELETE FROM RecallImport WHERE Patient_ID = 0");

                _objMSSQLDM.ExecuteSQL("UPDATE RecallImport SET Notes = 'Imported'");
                
                // The after-hook runs before the insert, so it can still change or remove
                // RecallImport rows.
                SP_After("Recall");

                // LastRecall is logged above but is not in this column list, so inserted recalls
                // do not carry it.
                _objMSSQLDM.ExecuteSQL("INSERT INTO Recall ([RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[NextRecall],[BookingDuration],[SchedulerText],[Notes]) SELECT [RecallGUID],[Patient_ID],[Business_ID],[Employee_ID],[BookingModel_ID],[RecallInterval],[NextRecall],[BookingDuration],[SchedulerText],[Notes] FROM RecallImport");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex, "Error in ImportRecall");
            }
            finally
            {
                // Removes the Import column from the staging table on success and failure alike.
                DropColumn("RecallImport", "Import");
            }
        }

        /// <summary>
        /// Imports RecallSettingImport: translates Patient_ID through PatientImport and then
        /// PatientImportLog, zeroes rows whose RecallSettingGUID exists live, and inserts rows
        /// whose patient exists in PatientActor and has no RecallSetting yet.
        /// </summary>
        private void ImportRecallSettings()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update RecallSettingImport set OldActorID = Patient_ID");
                // Patient_ID starts at 0; rows neither lookup fills stay 0 and are excluded by the
                // insert filter.
                _objMSSQLDM.ExecuteSQL("Update RecallSettingImport set Patient_ID = 0");
                SP_Before("RecallSetting");
                _objMSSQLDM.ExecuteSQL("Update RecallSettingImport set RecallSettingImport.Patient_ID = PatientImport.ActorID FROM RecallSettingImport, PatientImport WHERE RecallSettingImport.OldActorID = PatientImport.OldActorID");
                // Runs after the PatientImport lookup, so a log match overrides it; log rows
                // rejected for a missing name carry ActorID 0.
                _objMSSQLDM.ExecuteSQL("Update RecallSettingImport set RecallSettingImport.Patient_ID = PatientImportLog.ActorID FROM RecallSettingImport, PatientImportLog WHERE RecallSettingImport.OldActorID = PatientImportLog.OldActorID");
                // A setting already present live by GUID is set to patient 0, which keeps it out
                // of the insert.
                _objMSSQLDM.ExecuteSQL("UPDATE RecallSettingImport SET RecallSettingImport.Patient_ID = 0 FROM RecallSetting WHERE RecallSettingImport.RecallSettingGUID = RecallSetting.RecallSettingGUID");
                SP_After("RecallSetting");
                // Three filters apply: Patient_ID is not 0, the patient exists in PatientActor
                // (inner join), and the patient has no RecallSetting row yet. Example: patient 412
                // with an existing setting keeps it, and the staged one is not inserted.
                _objMSSQLDM.ExecuteSQL("INSERT INTO RecallSetting ([RecallSettingGUID],[Patient_ID],[NotifyType],[Notes],[TimeDesires],[SelfCaller],[Blank]) SELECT [RecallSettingGUID],[Patient_ID],[NotifyType],RecallSettingImport.[Notes],[TimeDesires],[SelfCaller],[Blank] FROM RecallSettingImport INNER JOIN PatientActor On RecallSettingImport.Patient_ID = PatientActor.ActorID where Patient_ID <> 0 AND RecallSettingImport.[Patient_ID] NOT IN (SELECT Patient_ID FROM RecallSetting)");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex, "Error in ImportRecallSettings");
            }
        }
        /// <summary>
        /// Imports RecallTimeDesiresImport by GUID only: rows whose RecallTimeDesiresGUID already
        /// exists live are marked 0, all others 1, and the 1 rows are inserted. No patient
        /// remapping happens; rows keep their RecallSetting_GUID as staged and are not checked
        /// against RecallSetting here.
        /// </summary>
        private void ImportRecallTimeDesires()
        {
            try
            {
                // The hook label here carries the Import suffix, unlike the labels of the other
                // recall steps.
                SP_Before("RecallTimeDesiresImport");
                // Every row is set to 1 first so the next statement only has to clear the ones
                // already present.
                _objMSSQLDM.ExecuteSQL("UPDATE RecallTimeDesiresImport SET RecallTimeDesiresImport.Import = 1");
                _objMSSQLDM.ExecuteSQL("UPDATE RecallTimeDesiresImport SET RecallTimeDesiresImport.Import = 0 FROM RecallTimeDesires WHERE RecallTimeDesiresImport.RecallTimeDesiresGUID = RecallTimeDesires.RecallTimeDesiresGUID");
                SP_After("RecallTimeDesiresImport");
                _objMSSQLDM.ExecuteSQL("INSERT INTO RecallTimeDesires ([RecallTimeDesiresGUID],[RecallSetting_GUID],[DayIndex], [StartTime], [EndTime]) SELECT [RecallTimeDesiresGUID],[RecallSetting_GUID],[DayIndex], [StartTime], [EndTime] FROM RecallTimeDesiresImport WHERE Import = 1");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex, "Error in ImportRecallTimeDesires");
            }
        }
        /// <summary>
        /// Marks each RecallImport row of ds as Added when RecallFetcher.checkIfRecallGUIDExists
        /// returns false for it, counts those rows and passes the whole dataset to
        /// RecallModifier.UpdateRecallImportToSource. Rows must be Unchanged for SetAdded to
        /// succeed.
        /// </summary>
        private int InsertRecallImportTable(ref DataSet ds, bool addImportColumn)
        {
            RecallModifier recallModifier = new RecallModifier();
            recallModifier.LoginInfo = _loginInfo;

            int missingCount = 0;
            RecallFetcher objRecallFetcher = new RecallFetcher();
            objRecallFetcher.LoginInfo = _loginInfo;
            foreach (DataRow row in ds.Tables["RecallImport"].Rows)
            {
                if (!objRecallFetcher.checkIfRecallGUIDExists(row))
                {
                    row.SetAdded();
                    missingCount++;
                }
            }

            recallModifier.UpdateRecallImportToSource(ds);
            return missingCount;
        }
        /// <summary>
        /// Imports JournalImport: marks staged rows that already exist in Journal and deletes them,
        /// remaps PID through PatientImport and PatientImportLog, logs and deletes rows with no
        /// known patient, rewrites RefTBid for the Kode groups that point at other imported tables,
        /// then runs the after-hook and inserts the rest. On a caught exception nothing is
        /// inserted, because the catch returns before the last two steps.
        /// </summary>
        private void ImportJournal()
        {
            try
            {
                // OldActorID holds the source patient and OldID the source row ID; ImportMaterial
                // later matches MaterialItemImport.DentalRecord_ID against OldID.
                _objMSSQLDM.ExecuteSQL("Update JournalImport set OldActorID = PID ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set OldID = [ID] ");
                SP_Before("Journal");
                // Recreates a temporary Import column, NULL in every row.
                DropColumn("JournalImport", "Import");
                _objMSSQLDM.ExecuteSQL("ALTER TABLE JournalImport ADD Import bit ");
                StringBuilder sb = new StringBuilder();
                // A staged row counts as already present when a Journal row has the same PID, BID,
                // Kode, Dato, Tann (NULL treated as 0) and trimmed Tekst. The text comparison uses
                // a case-insensitive collation, and Journal.Tekst is cast to nvarchar(4000), so
                // only its first 4000 characters take part. Matched rows get Import = 0, all
                // others stay NULL.
                sb.AppendLine("UPDATE JournalImport SET Import = 0 FROM JournalImport ");
                sb.AppendLine("INNER JOIN Journal ON JournalImport.PID = Journal.PID ");
                sb.AppendLine("WHERE JournalImport.BID = Journal.BID AND ISNULL(JournalImport.Tann,0) = ISNULL(Journal.Tann,0) AND ");
                sb.AppendLine("JournalImport.Kode = Journal.Kode AND JournalImport.Dato = Journal.Dato AND ");
                sb.AppendLine("LTRIM(RTRIM(JournalImport.Tekst)) COLLATE Danish_Norwegian_CI_AS = LTRIM(RTRIM(CAST(Journal.Tekst as nvarchar(4000)))) COLLATE Danish_Norwegian_CI_AS");
                _objMSSQLDM.ExecuteSQL(sb.ToString());

                
                _objMSSQLDM.ExecuteSQL("INSERT INTO JournalImportLog (BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount,OldActorID)  SELECT  BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount,OldActorID FROM JournalImport WHERE Import = 1");
                
                // Deletes the rows marked as already present.
                _objMSSQLDM.ExecuteSQL("DELETE FROM JournalImport WHERE Import = 0 ");
                // PID starts at 0 and User_ID is cleared, so rows that neither lookup fills are
                // caught by the PID = 0 filter below.
                _objMSSQLDM.ExecuteSQL("Update JournalImport set PID = 0 ");
                _objMSSQLDM.ExecuteSQL("UPDATE JournalImport SET User_ID = NULL ");
                // PatientImport lookup first, then PatientImportLog for patients moved there; a
                // log row with a non-zero OldActorID overrides the first result, so duplicate
                // patients (ErrorCode 6) map to the existing patient.
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.PID = PatientImport.ActorID FROM JournalImport, PatientImport WHERE JournalImport.OldActorID = PatientImport.OldActorID");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.PID = PatientImportLog.ActorID FROM JournalImport, PatientImportLog WHERE JournalImport.OldActorID = PatientImportLog.OldActorID and PatientImportLog.OldActorID <> 0 and PatientImportLog.OldActorID is not null ");
                
                // Journal rows with no known patient are copied to JournalImportLog before they
                // are deleted.
                _objMSSQLDM.ExecuteSQL("INSERT INTO JournalImportLog (BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount,OldActorID)  SELECT  BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount,OldActorID FROM JournalImport WHERE PID = 0 ");

                _objMSSQLDM.ExecuteSQL("DELETE FROM JournalImport WHERE  PID = 0 ");

                // RefTBid is rewritten per Kode group from the staging tables the earlier steps
                // reloaded with new IDs: PeriodontalExImport for 27000, EndoImport for 29400,
                // TraumeUImport for 24400 and 24401, TraumeDImport for 12100 and 12101,
                // CustomerImport for 22150 and 22805. A reference with no match becomes NULL.
                // Example: Kode 29400 with RefTBid 15 and EndoImport (OldID 15, ID 230) gives
                // RefTBid 230.
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT PeriodontalExID FROM PeriodontalExImport WHERE PeriodontalExImport.OldPeriodontalExID = JournalImport.RefTBid) WHERE Kode = 27000 AND RefTBid > 0 ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT [ID] FROM EndoImport WHERE EndoImport.OldID = JournalImport.RefTBid) WHERE Kode = 29400 AND RefTBid > 0 ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT [ID] FROM TraumeUImport WHERE TraumeUImport.OldID = JournalImport.RefTBid) WHERE Kode in(24400, 24401) AND RefTBid > 0 ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT [ID] FROM TraumeDImport WHERE TraumeDImport.OldID = JournalImport.RefTBid) WHERE Kode in(12100, 12101) AND RefTBid > 0 ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT [ActorID] FROM CustomerImport WHERE CustomerImport.OldActorID = JournalImport.RefTBid) WHERE Kode in(22150) AND RefTBid > 0 ");
                _objMSSQLDM.ExecuteSQL("Update JournalImport set JournalImport.RefTBid = (SELECT [ActorID] FROM CustomerImport WHERE CustomerImport.OldActorID = JournalImport.RefTBid) WHERE Kode in(22805) AND RefTBid > 0 ");
                string isnull = "22100, 29392, 22800, 22802, 22850";
                isnull = "29392, 22800, 22802, 22850";

                // TVRID is cleared for every row before the insert.
                _objMSSQLDM.ExecuteSQL("UPDATE JournalImport SET TVRID = NULL");
                // RefTBid is cleared for every row whose Kode is in the list held in isnull.
                _objMSSQLDM.ExecuteSQL("UPDATE JournalImport SET RefTBid = null WHERE Kode in(" + isnull + ")");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
                // Returning here still runs the finally block first, which drops the Import
                // column.
                return;
            }
            finally
            {
                DropColumn("JournalImport", "Import");
            }
            // These two steps run outside the try block. Any exception from the hook or the insert
            // goes to the caller. They are skipped when an error has been caught above.
            SP_After("Journal");
            // The insert names neither Import nor OldActorID, so it still works after finally has
            // dropped Import; only rows with a non-zero PID are inserted.
            _objMSSQLDM.ExecuteSQL("INSERT INTO Journal (BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount)  SELECT  BID,RID,AnBetID,PID,FaktID,BetID,KretsID,TidsDebTid,Takst,Kode,CodeX,CodeY,TakstID,Tekst,Tann,FL1,FL2,FL3,FL4,FL5,Dato,Fakturert,Status,Hon,FkHon,RefHon,AHon,RefTB,RefTBID,Skjult,Trans,OldFaktId,KvittNr,SubID,FaktHon,Garanti,Fordeling,TVRID,RefDato,SignDato,Debitering,MvaSats,FkHon2,TVR99,SBID,Refusjon,ForhojdErs,UtskTekst,AID,ICD10,NCSP,TransHon,RotFlate,TakstIDText,PNoteID,PNoteSubID,Jaw,AdditionalCharge,TakstIDRef,FkHon1,OrgKode,FkHonTime,TSID,BehDato,EcoExport_ID,FaktKvittRecallIntervall,Surface,RootSurface,RootCanal,User_ID,PriceList_GUID,Price_GUID,InternalCode,PriceCode,EcoClosedToZero,InsuranceSystem,RefBel,DiagnosisCode,ToothPosition,TechnicanAmount FROM JournalImport WHERE PID <> 0 ");
        }

        /// <summary>
        /// Drops and recreates the staging table, and the log table when a name is given, with the
        /// log handled first. Passing no log name leaves any existing log table untouched.
        /// </summary>
        private void CreateSQLImportTable(string impTableName, string logTableName = "")
        {
            if (_objMSSQLDM.ObjectExist(ObjectType.Table, impTableName, impTableName))
            {
                DM.DeleteTable(impTableName);
            }
            if (logTableName != "")
            {
                if (_objMSSQLDM.ObjectExist(ObjectType.Table, logTableName, logTableName))
                {
                    DM.DeleteTable(logTableName);
                }
                DM.CreateImportTable(_loginInfo, logTableName);
            }
            DM.CreateImportTable(_loginInfo, impTableName);
        }
        /// <summary>
        /// Marks every JournalImport row in ds as Added and passes the dataset to
        /// RecordModifier.InsertJournalImport; the return value equals the row count. SetAdded
        /// throws for rows that are not Unchanged.
        /// </summary>
        private int InsertJournalImportTable(ref DataSet ds, bool addImportColumn)
        {
            OPUS.DataAccess.Dental.RecordModifier recordModifier = new OPUS.DataAccess.Dental.RecordModifier();
            recordModifier.LoginInfo = _loginInfo;

            int missingCount = 0;
            foreach (DataRow row in ds.Tables["JournalImport"].Rows)
            {
                row.SetAdded();
                missingCount++;
            }

            recordModifier.InsertJournalImport(ds);
            return missingCount;
        }
        /// <summary>
        /// Imports PeriodontalExImport: translates Customer_ID to the new patient, inserts rows
        /// with a known patient into PeriodontalEx, then reloads the staging table from the
        /// inserted rows. After the reload PeriodontalExID is the live ID and OldPeriodontalExID
        /// the source ID, which ImportJournal uses to rewrite RefTBid of Kode 27000 rows.
        /// </summary>
        private void ImportPeriodontal()
        {
            try
            {
                // Both source IDs are saved before the before-hook and before any remap.
                _objMSSQLDM.ExecuteSQL("Update PeriodontalExImport set OldPeriodontalExID = PeriodontalExID ");
                _objMSSQLDM.ExecuteSQL("Update PeriodontalExImport set OldCustomer_ID = Customer_ID ");
                SP_Before("PeriodontalEx");
                // Customer_ID here is a patient ID; rows not found in PatientImport get -1.
                _objMSSQLDM.ExecuteSQL("UPDATE PeriodontalExImport SET Customer_ID = ISNULL((SELECT ActorID FROM PatientImport WHERE OldActorID = PeriodontalExImport.OldCustomer_ID), -1)");
                // Rows still at -1 are looked up in PatientImportLog; with no log row the subquery
                // yields NULL, and NULL fails the Customer_ID > 0 filter, so those rows are not
                // inserted.
                _objMSSQLDM.ExecuteSQL("UPDATE PeriodontalExImport SET Customer_ID = (SELECT ActorID FROM PatientImportLog WHERE OldActorID = PeriodontalExImport.OldCustomer_ID) WHERE PeriodontalExImport.Customer_ID = -1");
                // Recreates the temporary marker column on the live table; existing rows hold NULL
                // in it.
                DropColumn("PeriodontalEx", "OldPeriodontalExID");
                _objMSSQLDM.ExecuteSQL("ALTER Table PeriodontalEx ADD OldPeriodontalExID Int ");

                // The last select item stores the source PeriodontalExID in OldPeriodontalExID,
                // marking each inserted row.
                _objMSSQLDM.ExecuteSQL("INSERT INTO [PeriodontalEx]  ([Customer_ID],[Employee_ID],[PType],[PDate],[ExtOral],[IntOral],[Xray],[Diagnose],[TreatPlan],[Surgery],[MedTreat],[Prognose],[Comments],[PLI],[GI],[INV],[MOB],[Pocket],[Plaque],[Ret],[Bleeding],[Status],[SubCalculus],[SupraCalculus],[Suppuration],[OldPeriodontalExID]) SELECT Customer_ID,Employee_ID,PType,PDate,ExtOral,IntOral,Xray,Diagnose,TreatPlan,Surgery,MedTreat,Prognose,Comments,PLI,GI,INV,MOB,Pocket,Plaque,Ret,Bleeding,Status,SubCalculus,SupraCalculus,Suppuration,PeriodontalExID FROM PeriodontalExImport WHERE Customer_ID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM PeriodontalExImport ");

                // Only rows with OldPeriodontalExID set come back, which are the rows inserted
                // above.
                _objMSSQLDM.ExecuteSQL("INSERT INTO [PeriodontalExImport]  ([PeriodontalExID],[Customer_ID],[Employee_ID],[PType],[PDate],[ExtOral],[IntOral],[Xray],[Diagnose],[TreatPlan],[Surgery],[MedTreat],[Prognose],[Comments],[PLI],[GI],[INV],[MOB],[Pocket],[Plaque],[Ret],[Bleeding],[Status],[SubCalculus],[SupraCalculus],[Suppuration],[OldPeriodontalExID]) SELECT PeriodontalExID, Customer_ID,Employee_ID,PType,PDate,ExtOral,IntOral,Xray,Diagnose,TreatPlan,Surgery,MedTreat,Prognose,Comments,PLI,GI,INV,MOB,Pocket,Plaque,Ret,Bleeding,Status,SubCalculus,SupraCalculus,Suppuration,OldPeriodontalExID FROM PeriodontalEx WHERE OldPeriodontalExID is not null ");

                SP_After("PeriodontalEx");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // The marker column is removed whatever happened above.
                DropColumn("PeriodontalEx", "OldPeriodontalExID");
            }
        }
        /// <summary>
        /// Imports EndoImport without any remap: every staged row is inserted into Endo with its
        /// source ID in a temporary OldID column, and the staging table is then reloaded from the
        /// inserted rows. Afterwards EndoImport.ID is the live ID and OldID the source one, which
        /// ImportJournal uses for RefTBid of Kode 29400 rows.
        /// </summary>
        private void ImportEndo()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update EndoImport set OldID = ID ");
                SP_Before("Endo");
                // Dropping first lets the ALTER succeed after an interrupted run; live rows start
                // with NULL in OldID.
                DropColumn("Endo", "OldID");
                _objMSSQLDM.ExecuteSQL("ALTER Table Endo ADD OldID Int ");

                // No filter: all rows left after RemoveUnwantedPatientData are inserted.
                _objMSSQLDM.ExecuteSQL("INSERT INTO Endo ([M10],[M20],[M30],[M11],[M21],[M31],[M12],[M22],[M32],[M13],[M23],[M33],[M14],[M24],[M34],[M15],[M25],[M35],[M16],[M26],[M36],[OldID])    SELECT M10, M20,M30,M11,M21,M31,M12,M22,M32,M13,M23,M33,M14,M24,M34,M15,M25,M35,M16,M26,M36,[ID] FROM EndoImport " );
                _objMSSQLDM.ExecuteSQL("Delete FROM EndoImport ");
                // Rows from earlier imports have NULL in the fresh column, so only this run's rows
                // come back.
                _objMSSQLDM.ExecuteSQL("INSERT INTO [EndoImport]  ([ID],[M10],[M20],[M30],[M11],[M21],[M31],[M12],[M22],[M32],[M13],[M23],[M33],[M14],[M24],[M34],[M15],[M25],[M35],[M16],[M26],[M36],[OldID]) SELECT [ID], M10, M20,M30,M11,M21,M31,M12,M22,M32,M13,M23,M33,M14,M24,M34,M15,M25,M35,M16,M26,M36,[oldID] FROM Endo WHERE [OldID] is not null " );
                
                SP_After("Endo");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("Endo", "OldID");
            }
        }
        /// <summary>
        /// Imports TraumeDImport and TraumeUImport. Both are inserted first with their source IDs
        /// in temporary columns, and PID is rewritten on the live rows afterwards; TraumeU also has
        /// RefID, which points at another TraumeU row and is rewired to that row's new ID. Both
        /// staging tables are then reloaded so ID holds the live ID and OldID the source ID, which
        /// ImportJournal reads for RefTBid.
        /// </summary>
        private void ImportTraume()
        {
            try
            {
                // Source IDs are saved in the staging tables before anything is inserted.
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeDImport SET OldID = ID ");
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeUImport SET OldID = ID ");
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeUImport SET OldRefID = RefID ");
                SP_Before("Traume");
                // Three temporary columns are cleared and re-added, so every existing live row
                // holds NULL in them.
                DropColumn("TraumeD", "OldID");
                DropColumn("TraumeU", "OldID");
                DropColumn("TraumeU", "OldRefID");
                _objMSSQLDM.ExecuteSQL("ALTER Table TraumeD ADD OldID INT ");
                _objMSSQLDM.ExecuteSQL("ALTER Table TraumeU ADD OldID INT ");
                _objMSSQLDM.ExecuteSQL("ALTER Table TraumeU ADD OldRefID INT ");

                // Rows are inserted with the source PID; patients are matched afterwards on the
                // live table, so rows are inserted even when their patient was not imported.
                _objMSSQLDM.ExecuteSQL("INSERT INTO TraumeD (BID,PID,RID,Dato,TDato,TTenner,NDato,NKlokke,NSkadested,NHendelse,FDato,FTekst,ETekst1,ETekst2,Diagnose0,Diagnose1,Diagnose2,Diagnose3,Diagnose4,Diagnose5,Allmen,Skader,Oklusjon,Bittforhold,BehKjOrt,Spesiell,BehPlan,UDato,Tenner0,Lukasjon0,SubLukasjon0,Perkusjon0,Farge0,Sensibilitet0,Tenner1,Lukasjon1,SubLukasjon1,Perkusjon1,Farge1,Sensibilitet1,Tenner2,Lukasjon2,SubLukasjon2,Perkusjon2,Farge2,Sensibilitet2,Tenner3,Lukasjon3,SubLukasjon3,Perkusjon3,Farge3,Sensibilitet3,Tenner4,Lukasjon4,SubLukasjon4,Perkusjon4,Farge4,Sensibilitet4,Tenner5,Lukasjon5,SubLukasjon5,Perkusjon5,Farge5,Sensibilitet5,Merknader,Rontgen,Prognose0,Prognose1,Prognose2,Prognose3,Prognose4,Prognose5,PStatus0,PStatus1,PStatus2,PStatus3,PStatus4,PStatus5,PStatus6,PStatus7,PStatus8,PStatus9,PStatus10,PStatus11,[OldID]) SELECT BID,PID,RID,Dato,TDato,TTenner,NDato,NKlokke,NSkadested,NHendelse,FDato,FTekst,ETekst1,ETekst2,Diagnose0,Diagnose1,Diagnose2,Diagnose3,Diagnose4,Diagnose5,Allmen,Skader,Oklusjon,Bittforhold,BehKjOrt,Spesiell,BehPlan,UDato,Tenner0,Lukasjon0,SubLukasjon0,Perkusjon0,Farge0,Sensibilitet0,Tenner1,Lukasjon1,SubLukasjon1,Perkusjon1,Farge1,Sensibilitet1,Tenner2,Lukasjon2,SubLukasjon2,Perkusjon2,Farge2,Sensibilitet2,Tenner3,Lukasjon3,SubLukasjon3,Perkusjon3,Farge3,Sensibilitet3,Tenner4,Lukasjon4, SubLukasjon4,Perkusjon4,Farge4,Sensibilitet4,Tenner5,Lukasjon5,SubLukasjon5,Perkusjon5,Farge5, Sensibilitet5, Merknader,Rontgen,Prognose0,Prognose1,Prognose2,Prognose3,Prognose4,Prognose5,PStatus0,PStatus1,PStatus2,PStatus3,PStatus4,PStatus5,PStatus6,PStatus7,PStatus8,PStatus9,PStatus10,PStatus11,[OldID] FROM TraumeDImport");
                // Rewrites PID on the rows this run inserted (positive OldID); the TOP 1 subquery
                // gives NULL when PatientImport has no matching OldActorID.
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeD SET PID = (SELECT TOP 1 ActorID FROM PatientImport WHERE PatientImport.OldActorID = PID) WHERE OldID > 0;");
                // The staging table is refilled with the live rows just inserted, IDs included.
                _objMSSQLDM.ExecuteSQL("DELETE FROM TraumeDImport; ");
                _objMSSQLDM.ExecuteSQL("INSERT INTO TraumeDImport ([ID],BID,PID,RID,Dato,TDato,TTenner,NDato,NKlokke,NSkadested,NHendelse,FDato,FTekst,ETekst1,ETekst2,Diagnose0,Diagnose1,Diagnose2,Diagnose3,Diagnose4,Diagnose5,Allmen,Skader,Oklusjon,Bittforhold,BehKjOrt,Spesiell,BehPlan,UDato,Tenner0,Lukasjon0,SubLukasjon0,Perkusjon0,Farge0,Sensibilitet0,Tenner1,Lukasjon1,SubLukasjon1,Perkusjon1,Farge1,Sensibilitet1,Tenner2,Lukasjon2,SubLukasjon2,Perkusjon2,Farge2,Sensibilitet2,Tenner3,Lukasjon3,SubLukasjon3,Perkusjon3,Farge3,Sensibilitet3,Tenner4,Lukasjon4,SubLukasjon4,Perkusjon4,Farge4,Sensibilitet4,Tenner5,Lukasjon5,SubLukasjon5,Perkusjon5,Farge5,Sensibilitet5,Merknader,Rontgen,Prognose0,Prognose1,Prognose2,Prognose3,Prognose4,Prognose5,PStatus0,PStatus1,PStatus2,PStatus3,PStatus4,PStatus5,PStatus6,PStatus7,PStatus8,PStatus9,PStatus10,PStatus11,[OldID]) SELECT [ID],BID,PID,RID,Dato,TDato,TTenner,NDato,NKlokke,NSkadested,NHendelse,FDato,FTekst,ETekst1,ETekst2,Diagnose0,Diagnose1,Diagnose2,Diagnose3,Diagnose4,Diagnose5,Allmen,Skader,Oklusjon,Bittforhold,BehKjOrt,Spesiell,BehPlan,UDato,Tenner0,Lukasjon0,SubLukasjon0,Perkusjon0,Farge0,Sensibilitet0,Tenner1,Lukasjon1,SubLukasjon1,Perkusjon1,Farge1,Sensibilitet1,Tenner2,Lukasjon2,SubLukasjon2,Perkusjon2,Farge2,Sensibilitet2,Tenner3,Lukasjon3,SubLukasjon3,Perkusjon3,Farge3,Sensibilitet3,Tenner4,Lukasjon4, SubLukasjon4,Perkusjon4,Farge4,Sensibilitet4,Tenner5,Lukasjon5,SubLukasjon5,Perkusjon5,Farge5, Sensibilitet5, Merknader,Rontgen,Prognose0,Prognose1,Prognose2,Prognose3,Prognose4,Prognose5,PStatus0,PStatus1,PStatus2,PStatus3,PStatus4,PStatus5,PStatus6,PStatus7,PStatus8,PStatus9,PStatus10,PStatus11,[OldID] FROM TraumeD WHERE OldID IS NOT NULL ");

                _objMSSQLDM.ExecuteSQL("INSERT INTO TraumeU (BID,PID,RID,Dato,Dato0,Dato1,Dato2,Dato3,Dato4,Dato5,Dato6,Dato7,Dato8,Dato9,Rontgen0,Rontgen1,Rontgen2,Rontgen3,Rontgen4,Rontgen5,Rontgen6,Rontgen7,FSelskap,YrkesSkade,Tenner,Lukasjon,SubLukasjon,Perkusjon,Farge,Sensibilitet,Side,RefID,[OldID],[OldRefID]) SELECT BID,PID,RID,Dato,Dato0,Dato1,Dato2,Dato3,Dato4,Dato5,Dato6,Dato7,Dato8,Dato9,Rontgen0,Rontgen1,Rontgen2,Rontgen3,Rontgen4,Rontgen5,Rontgen6,Rontgen7,FSelskap,YrkesSkade,Tenner,Lukasjon,SubLukasjon,Perkusjon,Farge,Sensibilitet,Side,RefID,[OldID],[OldRefID] FROM TraumeUImport; ");
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeU SET PID = (SELECT TOP 1 ActorID FROM PatientImport WHERE PatientImport.OldActorID = PID) WHERE OldID > 0;");
                // Self-reference fix-up: for each inserted row with OldRefID set, RefID becomes
                // the live ID of the TraumeU row whose OldID equals it. Example: source rows 5 and
                // 8, with 8 referring to 5; if row 5 was inserted as ID 40, row 8 gets RefID 40. A
                // reference to a row not inserted in this run becomes NULL.
                _objMSSQLDM.ExecuteSQL("UPDATE TraumeU SET RefID = (SELECT T2.ID FROM TraumeU AS T2 WHERE T2.OldID = TraumeU.OldRefID) WHERE OldRefID IS NOT NULL; ");
                _objMSSQLDM.ExecuteSQL("DELETE FROM TraumeUImport; ");
                _objMSSQLDM.ExecuteSQL("INSERT INTO TraumeUImport ([ID],BID,PID,RID,Dato,Dato0,Dato1,Dato2,Dato3,Dato4,Dato5,Dato6,Dato7,Dato8,Dato9,Rontgen0,Rontgen1,Rontgen2,Rontgen3,Rontgen4,Rontgen5,Rontgen6,Rontgen7,FSelskap,YrkesSkade,Tenner,Lukasjon,SubLukasjon,Perkusjon,Farge,Sensibilitet,Side,RefID,[OldID],[OldRefID]) SELECT [ID],BID,PID,RID,Dato,Dato0,Dato1,Dato2,Dato3,Dato4,Dato5,Dato6,Dato7,Dato8,Dato9,Rontgen0,Rontgen1,Rontgen2,Rontgen3,Rontgen4,Rontgen5,Rontgen6,Rontgen7,FSelskap,YrkesSkade,Tenner,Lukasjon,SubLukasjon,Perkusjon,Farge,Sensibilitet,Side,RefID,[OldID],[OldRefID] FROM TraumeU WHERE OldID IS NOT NULL; ");
                SP_After("Traume");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // All three temporary columns are dropped whether or not the import succeeded.
                DropColumn("TraumeD", "OldID");
                DropColumn("TraumeU", "OldID");
                DropColumn("TraumeU", "OldRefID");
            }
        }
        /// <summary>
        /// Imports MaterialItemImport: translates DentalRecord_ID through JournalImport, inserts
        /// rows that found a journal row, then reloads the staging table from the inserted rows
        /// marked by a temporary OldDentalRecord_ID column.
        /// </summary>
        private void ImportMaterial()
        {
            try
            {
                // Saves the source journal row ID before the before-hook and the remap.
                _objMSSQLDM.ExecuteSQL("UPDATE MaterialItemImport SET OldDentalRecord_ID = DentalRecord_ID ");
                SP_Before("Material");
                DropColumn("MaterialItem", "OldDentalRecord_ID");
                _objMSSQLDM.ExecuteSQL("ALTER TABLE MaterialItem ADD OldDentalRecord_ID INT;");

                // Finds the JournalImport row whose OldID equals the saved source ID and takes its
                // [ID]; ImportJournal must have filled OldID first. Rows with no match get -1.
                _objMSSQLDM.ExecuteSQL("UPDATE MaterialItemImport SET DentalRecord_ID = ISNULL((SELECT [ID] FROM JournalImport WHERE OldID = MaterialItemImport.OldDentalRecord_ID), -1)");
                // Rows still at -1 are skipped; ISNULL above means DentalRecord_ID is never NULL
                // here.
                _objMSSQLDM.ExecuteSQL("INSERT INTO MaterialItem (MaterialItemGUID,DentalRecord_ID,ArticleID,ArticleNumber,ArticleName,PrintOutText,OpusArticleRegDate,ManufacturingDate,ExpireDate,BatchID,Manufacturer ,OpusArticleType,ColourCode,[LineNo],Amount,Measurement,OldDentalRecord_ID) SELECT MaterialItemGUID,DentalRecord_ID,ArticleID,ArticleNumber,ArticleName,PrintOutText,OpusArticleRegDate,ManufacturingDate,ExpireDate,BatchID,Manufacturer,OpusArticleType, ColourCode, [LineNo],Amount, Measurement,OldDentalRecord_ID FROM MaterialItemImport WHERE DentalRecord_ID <> -1 ");

              
                // Refills the staging table with the rows this run inserted, identified by the
                // temporary column.
                _objMSSQLDM.ExecuteSQL("DELETE FROM MaterialItemImport; ");
                _objMSSQLDM.ExecuteSQL("INSERT INTO MaterialItemImport (MaterialItemGUID,DentalRecord_ID,ArticleID,ArticleNumber,ArticleName,PrintOutText,OpusArticleRegDate,ManufacturingDate,ExpireDate,BatchID,Manufacturer ,OpusArticleType,ColourCode,[LineNo],Amount,Measurement,OldDentalRecord_ID)  SELECT MaterialItemGUID,DentalRecord_ID,ArticleID,ArticleNumber,ArticleName,PrintOutText,OpusArticleRegDate,ManufacturingDate,ExpireDate,BatchID,Manufacturer,OpusArticleType, ColourCode, [LineNo],Amount, Measurement,OldDentalRecord_ID FROM MaterialItem WHERE OldDentalRecord_ID IS NOT NULL ");
                

         
                SP_After("Material");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("MaterialItem", "OldDentalRecord_ID");
            }
        }
        /// <summary>
        /// Imports kjoBilderImport by the common kjo pattern: keep the source PID in OldPID, add
        /// OldPID to the live table, translate PID through PatientImport, insert rows with a known
        /// patient, then reload the staging table from the rows marked with OldPID. Unlike
        /// Henvisning, the temporary column is added before the before-hook runs, so a hook can see
        /// it.
        /// </summary>
        private void ImportKjoBilder()
        {
            try
            {
                // Saves the source patient before PID is overwritten.
                _objMSSQLDM.ExecuteSQL("Update kjoBilderImport set OldPID = PID ");
                // Any leftover OldPID column is removed so the ALTER succeeds and all existing
                // rows start with NULL.
                DropColumn("kjoBilder", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoBilder ADD [OldPID] Int ");
                SP_Before("kjoBilder");
                // Patients moved to PatientImportLog are not searched, so their rows get -1 like
                // unknown patients and are skipped by PID > 0.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoBilderImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoBilderImport.OldPID = PatientImport.OldActorID), -1)");
                // OldPID on the live row holds the source patient ID and marks the row as inserted
                // by this run.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoBilder  (RID,PID,BID,Dato,Memo,Bilde,Filnavn,[OldPID]) SELECT RID,PID,BID,Dato,Memo,Bilde,Filnavn, [OldPID] FROM kjoBilderImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoBilderImport ");

                // The reload includes [ID], so the staging table afterwards holds the live
                // identity values.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoBilderImport ([ID],RID,PID,BID,Dato,Memo,Bilde,Filnavn,[OldPID] )  SELECT [ID],RID,PID,BID,Dato,Memo,Bilde,Filnavn,[OldPID] FROM kjoBilder WHERE [OldPID] is not null  ");

          
                SP_After("kjoBilder");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // Drops the marker column even when a statement above failed.
                DropColumn("kjoBilder", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoDiverseImport by the common kjo pattern: OldPID saved, PID translated through
        /// PatientImport with -1 for unknown patients, rows with PID &gt; 0 inserted and the
        /// staging table reloaded from the live rows marked by OldPID.
        /// </summary>
        private void ImportkjoDiverse()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoDiverseImport set OldPID = PID ");
                DropColumn("kjoDiverse", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoDiverse ADD [OldPID] Int ");
                SP_Before("kjoDiverse");

                // Example: OldPID 17 with PatientImport (OldActorID 17, ActorID 412) gives PID
                // 412; OldPID 18 with no PatientImport row gives -1 and is not inserted.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoDiverseImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoDiverseImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoDiverse  (RID,PID,BID,Dato, AntFerdigDato,Diverse, [OldPID]) SELECT RID,PID,BID,Dato,AntFerdigDato,Diverse,[OldPID] FROM kjoDiverseImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoDiverseImport ");
                // Only rows inserted by this run have OldPID set, since the column was added
                // empty.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoDiverseImport ([ID],RID,PID,BID,Dato,AntFerdigDato,Diverse,[OldPID] )  SELECT [ID],RID,PID,BID,Dato,AntFerdigDato,Diverse,[OldPID] FROM kjoDiverse WHERE [OldPID] is not null  ");



         SP_After("kjoDiverse");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // The temporary column is dropped on every path.
                DropColumn("kjoDiverse", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoEvalImport by the common kjo pattern, copying every evaluation column
        /// unchanged and translating only PID.
        /// </summary>
        private void ImportKjoEval()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoEvalImport set OldPID = PID ");
                DropColumn("kjoEval", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoEval ADD [OldPID] Int ");
                SP_Before("kjoEval");
                // Unknown patients and patients in PatientImportLog get -1 and are filtered out by
                // PID > 0.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoEvalImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoEvalImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoEval (RID,PID,BID,Dato,GruppeInndeling0,GruppeInndeling1,GruppeInndeling2,GruppeInndeling3,GruppeInndeling4,GruppeInndeling5,GruppeInndeling6,GruppeInndeling7,GruppeInndeling8,GruppeInndeling9,GruppeInndeling10,GruppeInndeling11,GruppeInndeling12,GruppeInndeling13,GruppeInndeling14,GruppeInndeling15,GruppeInndeling16,GruppeInndeling17,GruppeInndeling18,GruppeInndeling19,GruppeInndeling20,GruppeInndeling21,GruppeInndeling22,Mvs,Mhs,Hvs,Hhs,ASum,AGruppe0,AGruppe1,AGruppe2,RSum,[OldPID]) SELECT RID,PID,BID,Dato,GruppeInndeling0,GruppeInndeling1,GruppeInndeling2,GruppeInndeling3,GruppeInndeling4,GruppeInndeling5,GruppeInndeling6,GruppeInndeling7,GruppeInndeling8,GruppeInndeling9,GruppeInndeling10,GruppeInndeling11,GruppeInndeling12,GruppeInndeling13,GruppeInndeling14,GruppeInndeling15,GruppeInndeling16,GruppeInndeling17,GruppeInndeling18,GruppeInndeling19,GruppeInndeling20,GruppeInndeling21,GruppeInndeling22,Mvs,Mhs,Hvs,Hhs,ASum,AGruppe0,AGruppe1,AGruppe2,RSum,[OldPID] FROM kjoEvalImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoEvalImport ");
                
                // Refills the staging table from the live rows marked with OldPID, including their
                // new IDs.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoEvalImport ([ID],RID,PID,BID,Dato,GruppeInndeling0,GruppeInndeling1,GruppeInndeling2,GruppeInndeling3,GruppeInndeling4,GruppeInndeling5,GruppeInndeling6,GruppeInndeling7,GruppeInndeling8,GruppeInndeling9,GruppeInndeling10,GruppeInndeling11,GruppeInndeling12,GruppeInndeling13,GruppeInndeling14,GruppeInndeling15,GruppeInndeling16,GruppeInndeling17,GruppeInndeling18,GruppeInndeling19,GruppeInndeling20,GruppeInndeling21,GruppeInndeling22,Mvs,Mhs,Hvs,Hhs,ASum,AGruppe0,AGruppe1,AGruppe2,RSum,[OldPID])  SELECT [ID],RID,PID,BID,Dato,GruppeInndeling0,GruppeInndeling1,GruppeInndeling2,GruppeInndeling3,GruppeInndeling4,GruppeInndeling5,GruppeInndeling6,GruppeInndeling7,GruppeInndeling8,GruppeInndeling9,GruppeInndeling10,GruppeInndeling11,GruppeInndeling12,GruppeInndeling13,GruppeInndeling14,GruppeInndeling15,GruppeInndeling16,GruppeInndeling17,GruppeInndeling18,GruppeInndeling19,GruppeInndeling20,GruppeInndeling21,GruppeInndeling22,Mvs,Mhs,Hvs,Hhs,ASum,AGruppe0,AGruppe1,AGruppe2,RSum,[OldPID] FROM kjoEval WHERE [OldPID] is not null  " );


                SP_After("kjoEval");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // Removes the marker column from the live table on success and failure.
                DropColumn("kjoEval", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoFunksjonImport by the common kjo pattern; only PID is translated.
        /// </summary>
        private void ImportKjoFunksjon()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoFunksjonImport set OldPID = PID ");
                DropColumn("kjoFunksjon", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoFunksjon ADD [OldPID] Int ");
                SP_Before("kjoFunksjon");
                // -1 marks rows whose source patient is not in PatientImport.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoFunksjonImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoFunksjonImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoFunksjon (RID,PID,BID,Dato,Diverse,[OldPID]) SELECT RID,PID,BID,Dato,Diverse,[OldPID] FROM kjoFunksjonImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoFunksjonImport ");

                // Rows come back with their live [ID], so the staging table mirrors what was
                // inserted.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoFunksjonImport ([ID],RID,PID,BID,Dato,Diverse,[OldPID])  SELECT [ID],RID,PID,BID,Dato,Diverse,[OldPID] FROM kjoFunksjon WHERE [OldPID] is not null  ");

                SP_After("kjoFunksjon");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoFunksjon", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoKasusImport by the common kjo pattern; SID and the other columns are copied
        /// unchanged, only PID is translated.
        /// </summary>
        private void ImportKjoKasus()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoKasusImport set OldPID = PID ");
                DropColumn("kjoKasus", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoKasus ADD [OldPID] Int ");
                SP_Before("kjoKasus");
                // PID becomes the new patient ID, or -1 when PatientImport has no row with that
                // OldActorID.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoKasusImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoKasusImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoKasus (RID,PID,BID,Dato,Tilb1,Tilb2,SID,[OldPID]) SELECT RID,PID,BID,Dato,Tilb1,Tilb2,SID,[OldPID] FROM kjoKasusImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoKasusImport ");

                // Only rows marked with OldPID by this run are copied back.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoKasusImport ([ID],RID,PID,BID,Dato,Tilb1,Tilb2,SID,[OldPID])  SELECT [ID],RID,PID,BID,Dato,Tilb1,Tilb2,SID,[OldPID] FROM kjoKasus WHERE [OldPID] is not null  ");

        
                SP_After("kjoKasus");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoKasus", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoKliniskImport by the common kjo pattern; in both long statements the INSERT
        /// and SELECT column lists are matched by position.
        /// </summary>
        private void ImportKjoKlinisk()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoKliniskImport set OldPID = PID ");
                DropColumn("kjoKlinisk", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoKlinisk ADD [OldPID] Int ");
                SP_Before("kjoKlinisk");
                // Patients not in PatientImport get -1 and are excluded by PID > 0 on the insert.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoKliniskImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE KjoKliniskImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO KjoKlinisk ([RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[Voverbitt3],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Punderkjeve1],[Punderkjeve2],[LeppeSmil],[LeppeSmil2],[LeppeLukking],[PusteVane],[Profil],[PerioForhold],[Koop],[Hyg],[Karies],[TidlTraume],[PasientVane],[PasientVane2],[Psyke],[KjeveProb],[TidlOrt],[AndreFam],[SubBeh],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[Ovf10],[Ovf11],[Ovf12],[Ovf13],[Ovf14],[Ovf15],[Ovf16],[Profil0],[PerioForhold0],[AngleCL1],[AngleCL2],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[KryssSaksText],[Poverkjeve3],[Poverkjeve4],[Punderkjeve3],[Punderkjeve4],[PasientVane3],[PasientVane4],[PasientVane5],[PasientVane6],[PasientVane7],[OldPID] ) SELECT [RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[Voverbitt3],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Punderkjeve1],[Punderkjeve2],[LeppeSmil],[LeppeSmil2],[LeppeLukking],[PusteVane],[Profil],[PerioForhold],[Koop],[Hyg],[Karies],[TidlTraume],[PasientVane],[PasientVane2],[Psyke],[KjeveProb],[TidlOrt],[AndreFam],[SubBeh],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[Ovf10],[Ovf11],[Ovf12],[Ovf13],[Ovf14],[Ovf15],[Ovf16],[Profil0],[PerioForhold0],[AngleCL1],[AngleCL2],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[KryssSaksText],[Poverkjeve3],[Poverkjeve4],[Punderkjeve3],[Punderkjeve4],[PasientVane3],[PasientVane4],[PasientVane5],[PasientVane6],[PasientVane7],[OldPID] FROM KjoKliniskImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoKliniskImport ");
                // Copies back the live rows marked by OldPID, with their new [ID].
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoKliniskImport ([ID],[RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[Voverbitt3],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Punderkjeve1],[Punderkjeve2],[LeppeSmil],[LeppeSmil2],[LeppeLukking],[PusteVane],[Profil],[PerioForhold],[Koop],[Hyg],[Karies],[TidlTraume],[PasientVane],[PasientVane2],[Psyke],[KjeveProb],[TidlOrt],[AndreFam],[SubBeh],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[Ovf10],[Ovf11],[Ovf12],[Ovf13],[Ovf14],[Ovf15],[Ovf16],[Profil0],[PerioForhold0],[AngleCL1],[AngleCL2],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[KryssSaksText],[Poverkjeve3],[Poverkjeve4],[Punderkjeve3],[Punderkjeve4],[PasientVane3],[PasientVane4],[PasientVane5],[PasientVane6],[PasientVane7],[OldPID])  SELECT [ID],[RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[Voverbitt3],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Punderkjeve1],[Punderkjeve2],[LeppeSmil],[LeppeSmil2],[LeppeLukking],[PusteVane],[Profil],[PerioForhold],[Koop],[Hyg],[Karies],[TidlTraume],[PasientVane],[PasientVane2],[Psyke],[KjeveProb],[TidlOrt],[AndreFam],[SubBeh],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[Ovf10],[Ovf11],[Ovf12],[Ovf13],[Ovf14],[Ovf15],[Ovf16],[Profil0],[PerioForhold0],[AngleCL1],[AngleCL2],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[KryssSaksText],[Poverkjeve3],[Poverkjeve4],[Punderkjeve3],[Punderkjeve4],[PasientVane3],[PasientVane4],[PasientVane5],[PasientVane6],[PasientVane7],[OldPID] FROM KjoKlinisk WHERE [OldPID] is not null  " );

         
                SP_After("kjoKlinisk");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoKlinisk", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoKlinisk1Import by the common kjo pattern; only PID is translated.
        /// </summary>
        private void ImportKjoKlinisk1() {
            try {
                _objMSSQLDM.ExecuteSQL("Update kjoKlinisk1Import set OldPID = PID ");
                DropColumn("kjoKlinisk1", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoKlinisk1 ADD [OldPID] Int ");
                SP_Before("kjoKlinisk1");
                
                // -1 for patients missing from PatientImport keeps their rows out of the insert.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoKlinisk1Import SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoKlinisk1Import.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoKlinisk1 ([RID],[PID],[BID],[Dato],[Tekst1],[Tekst2],[Ovf17],[Ovf18],[OldPID] ) SELECT [RID],[PID],[BID],[Dato],[Tekst1],[Tekst2],[Ovf17],[Ovf18],[OldPID] FROM kjoKlinisk1Import WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoKlinisk1Import ");

                // The staging table ends up holding this run's inserted rows with their live IDs.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoKlinisk1Import ([ID],[RID],[PID],[BID],[Dato],[Tekst1],[Tekst2],[Ovf17],[Ovf18],[OldPID])  SELECT [ID],[RID],[PID],[BID],[Dato],[Tekst1],[Tekst2],[Ovf17],[Ovf18],[OldPID] FROM kjoKlinisk1 WHERE [OldPID] is not null  ");

    
                SP_After("kjoKlinisk1");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoKlinisk1", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoModellImport by the common kjo pattern; only PID is translated, every other
        /// column is copied by position.
        /// </summary>
        private void ImportKjoModell()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoModellImport set OldPID = PID ");
                DropColumn("kjoModell", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoModell ADD [OldPID] Int ");
                SP_Before("kjoModell");
                // Unmatched patients get -1 and are left out by PID > 0.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoModellImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoModellImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoModell ([RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Poverkjeve3],[Poverkjeve4],[Punderkjeve1],[Punderkjeve2],[Punderkjeve3],[Punderkjeve4],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[AngleCL1],[AngleCL2],[OldPID] ) SELECT [RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Poverkjeve3],[Poverkjeve4],[Punderkjeve1],[Punderkjeve2],[Punderkjeve3],[Punderkjeve4],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[AngleCL1],[AngleCL2],[OldPID] FROM kjoModellImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoModellImport ");
                
                // Refills the staging table from the marked live rows.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoModellImport ([ID],[RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Poverkjeve3],[Poverkjeve4],[Punderkjeve1],[Punderkjeve2],[Punderkjeve3],[Punderkjeve4],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[AngleCL1],[AngleCL2],[OldPID])  SELECT [ID],[RID],[PID],[BID],[Dato],[Hoverbitt1],[Hoverbitt2],[Voverbitt1],[Voverbitt2],[KryssSaks],[Midtlinje1],[Midtlinje2],[Midtlinje3],[Midtlinje4],[Tvang0],[Tvang1],[Tvang2],[Tvang3],[Poverkjeve1],[Poverkjeve2],[Poverkjeve3],[Poverkjeve4],[Punderkjeve1],[Punderkjeve2],[Punderkjeve3],[Punderkjeve4],[Annet],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[Ovf9],[TannRel0],[TannRel1],[TannRel2],[TannRel3],[AngleCL1],[AngleCL2],[OldPID] FROM kjoModell WHERE [OldPID] is not null  " );


                SP_After("kjoModell");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoModell", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoProfilImport by the common kjo pattern; only PID is translated.
        /// </summary>
        private void ImportKjoProfil()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoProfilImport set OldPID = PID ");
                DropColumn("kjoProfil", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoProfil ADD [OldPID] Int ");
                SP_Before("kjoProfil");
                // Unknown patients get -1 and are not inserted.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoProfilImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoProfilImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoProfil ([RID],[PID],[BID],[Dato],[Pro0],[Pro1],[Pro2],[Pro3],[Pro4],[Pro5],[Pro6],[Pro7],[Pro8],[Pro9],[Pro10],[Pro11],[Pro12],[Pro13],[Pro14],[Pro15],[Pro16],[Pro17],[Pro18],[Pro19],[Oppsum],[OldPID] ) SELECT [RID],[PID],[BID],[Dato],[Pro0],[Pro1],[Pro2],[Pro3],[Pro4],[Pro5],[Pro6],[Pro7],[Pro8],[Pro9],[Pro10],[Pro11],[Pro12],[Pro13],[Pro14],[Pro15],[Pro16],[Pro17],[Pro18],[Pro19],[Oppsum],[OldPID] FROM kjoProfilImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoProfilImport ");
                // Only rows marked by this run's OldPID come back.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoProfilImport ([ID],[RID],[PID],[BID],[Dato],[Pro0],[Pro1],[Pro2],[Pro3],[Pro4],[Pro5],[Pro6],[Pro7],[Pro8],[Pro9],[Pro10],[Pro11],[Pro12],[Pro13],[Pro14],[Pro15],[Pro16],[Pro17],[Pro18],[Pro19],[Oppsum],[OldPID])  SELECT [ID],[RID],[PID],[BID],[Dato],[Pro0],[Pro1],[Pro2],[Pro3],[Pro4],[Pro5],[Pro6],[Pro7],[Pro8],[Pro9],[Pro10],[Pro11],[Pro12],[Pro13],[Pro14],[Pro15],[Pro16],[Pro17],[Pro18],[Pro19],[Oppsum],[OldPID] FROM kjoProfil WHERE [OldPID] is not null  ");



         
                SP_After("kjoProfil");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoProfil", "OldPID");
            }
        }
        /// <summary>
        /// Imports kjoRontgenImport by the common kjo pattern; only PID is translated.
        /// </summary>
        private void ImportKjoRontgen()
        {
            try
            {
                _objMSSQLDM.ExecuteSQL("Update kjoRontgenImport set OldPID = PID ");
                DropColumn("kjoRontgen", "OldPID");
                _objMSSQLDM.ExecuteSQL("ALTER Table kjoRontgen ADD [OldPID] Int ");
                SP_Before("kjoRontgen");

                // Unmatched patients get -1 and are kept out of the insert.
                _objMSSQLDM.ExecuteSQL("UPDATE kjoRontgenImport SET PID = ISNULL((SELECT ActorID FROM PatientImport WHERE kjoRontgenImport.OldPID = PatientImport.OldActorID), -1)");
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoRontgen ([RID],[PID],[BID],[Dato],[Agenesier],[Atypier],[Ekstrahert],[Retinert],[Impactert],[Resorp],[Traume],[KorteRotter],[Diverse],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[OldPID] ) SELECT [RID],[PID],[BID],[Dato],[Agenesier],[Atypier],[Ekstrahert],[Retinert],[Impactert],[Resorp],[Traume],[KorteRotter],[Diverse],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[OldPID] FROM kjoRontgenImport WHERE PID > 0");
                _objMSSQLDM.ExecuteSQL("Delete FROM kjoRontgenImport ");

                // The reload gives the staging table the live IDs of the inserted rows.
                _objMSSQLDM.ExecuteSQL("INSERT INTO kjoRontgenImport ([ID],[RID],[PID],[BID],[Dato],[Agenesier],[Atypier],[Ekstrahert],[Retinert],[Impactert],[Resorp],[Traume],[KorteRotter],[Diverse],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[OldPID])  SELECT [ID],[RID],[PID],[BID],[Dato],[Agenesier],[Atypier],[Ekstrahert],[Retinert],[Impactert],[Resorp],[Traume],[KorteRotter],[Diverse],[Ovf0],[Ovf1],[Ovf2],[Ovf3],[Ovf4],[Ovf5],[Ovf6],[Ovf7],[Ovf8],[OldPID] FROM kjoRontgen WHERE [OldPID] is not null  ");

         
                SP_After("kjoRontgen");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                DropColumn("kjoRontgen", "OldPID");
            }
        }
        /// <summary>
        /// Imports BookingImport: transforms Description with dbo.Encryptstring, saves five source
        /// IDs, translates patient, business, employee and resource, and then runs the stored
        /// procedure InsertBookingImport between the before- and after-hooks. Unlike the other
        /// steps, the before-hook here runs after all remapping.
        /// </summary>
        private void ImportBookings(int newBusinessID)
        {
            try
            {
                DBFetcher objDBFetcher = new DBFetcher();
                BookingModifier objBookingModifier = new BookingModifier();
                objDBFetcher.LoginInfo = _loginInfo;
                objBookingModifier.LoginInfo = _loginInfo;
                
                // Every staged Description is passed to dbo.Encryptstring with the login's
                // DbPassword as the second argument; a null password becomes an empty string, and
                // single quotes are doubled so the literal stays valid. This runs once per call,
                // so staged descriptions are transformed once per run.
                StringBuilder sb = new StringBuilder();
                sb.Append("UPDATE BookingImport \n");
                sb.Append("SET Description = dbo.Encryptstring(Description, '" + (_loginInfo.DbPassword ?? "").Replace("'", "''") + "') "); 
                _objMSSQLDM.ExecuteSQL(sb.ToString());

                // Saves source IDs before any of them is overwritten; the lookups below read only
                // the Old columns.
                _objMSSQLDM.ExecuteSQL("Update BookingImport set OldBookingID = BookingID ");
                _objMSSQLDM.ExecuteSQL("Update BookingImport set OldActor_ID = Actor_ID ");
                _objMSSQLDM.ExecuteSQL("Update BookingImport set OldBusiness_ID = Business_ID ");
                _objMSSQLDM.ExecuteSQL("Update BookingImport set OldRespEmployee_ID = RespEmployee_ID ");
                _objMSSQLDM.ExecuteSQL("Update BookingImport set OldResource_ID = Resource_ID ");

                // Patient first from PatientImport, -1 when not found.
                _objMSSQLDM.ExecuteSQL("Update BookingImport set BookingImport.Actor_ID = ISNULL((SELECT ActorID FROM PatientImport WHERE BookingImport.OldActor_ID = PatientImport.OldActorID),-1) ");
                // Rows still at -1 are looked up in PatientImportLog; with no log row the subquery
                // yields NULL and Actor_ID becomes NULL.
                _objMSSQLDM.ExecuteSQL("Update BookingImport set BookingImport.Actor_ID = (SELECT ActorID FROM PatientImportLog WHERE BookingImport.OldActor_ID = PatientImportLog.OldActorID) WHERE BookingImport.Actor_ID = -1 ");
                
                // Business from BusinessRefImport, falling back to newBusinessID. Example:
                // OldBusiness_ID 4 with no map row and newBusinessID 12 gives Business_ID 12; with
                // newBusinessID 0 it gives 0.
                _objMSSQLDM.ExecuteSQL("UPDATE BookingImport SET BookingImport.Business_ID = ISNULL((SELECT TOP 1 ActorID FROM BusinessRefImport WHERE OldActorID = OldBusiness_ID), " + newBusinessID.ToString() + "); ");

                // The joined update leaves the source RespEmployee_ID on rows whose employee is
                // not in EmployeeRefImport.
                _objMSSQLDM.ExecuteSQL("Update BookingImport set BookingImport.RespEmployee_ID = EmployeeRefImport.ActorID FROM BookingImport,  EmployeeRefImport WHERE BookingImport.OldRespEmployee_ID = EmployeeRefImport.OldActorID ");
                // Resource_ID becomes the first linked resource of the translated employee, or
                // NULL when the employee has no link; with several links the row picked is not
                // fixed because there is no ORDER BY.
                _objMSSQLDM.ExecuteSQL("Update BookingImport set BookingImport.Resource_ID = (select top 1 Resource_ID from lnkEmployeeResource where Employee_ID = BookingImport.RespEmployee_ID)");
                SP_Before("Booking");
                // A bare procedure name as the first statement of a batch executes that stored
                // procedure.
                _objMSSQLDM.ExecuteSQL("InsertBookingImport");
                SP_After("Booking");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
        }

        /// <summary>
        /// Imports HealthImport and its children. Patient, employee and signing employee are
        /// translated; health rows that already exist live for the same patient and RegDate are
        /// logged and dropped; medicament uses already present are dropped; new health fields are
        /// created; health rows are inserted with their source ID in a temporary OldHealthID
        /// column; HealthProp and UseOfMedicament rows are then translated through that column and
        /// inserted.
        /// </summary>
        private void ImportHealth()
        {
            try
            {
                //Health
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET OldPatient_ID = Patient_ID ");
                // Every row starts at 0 before the lookups.
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET Patient_ID = 0 ");
                // PatientImport lookup; rows not found get -1.
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET Patient_ID = ISNULL((SELECT ActorID FROM PatientImport WHERE OldActorID = HealthImport.OldPatient_ID), -1)");
                // Rows at -1 are looked up in PatientImportLog; no log row gives NULL. A log row
                // with ActorID 0 (rejected for a missing name) gives 0, which sends the record to
                // HealthImportLog below.
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET Patient_ID = (SELECT ActorID FROM PatientImportLog WHERE OldActorID = HealthImport.OldPatient_ID) WHERE HealthImport.Patient_ID = -1");
                // Scalar subqueries set unmatched employees to NULL, unlike the joined updates
                // used for other tables, which keep the source ID.
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET Employee_ID =  (SELECT ActorID FROM EmployeeRefImport WHERE OldActorID = HealthImport.Employee_ID) ");
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET SignEmployee_ID =  (SELECT ActorID FROM EmployeeRefImport WHERE OldActorID = HealthImport.SignEmployee_ID) ");
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET User_ID = NULL ");

                // A staged record whose translated patient already has a Health row with the same
                // RegDate is set to patient 0 and so goes to the log instead of being inserted.
                _objMSSQLDM.ExecuteSQL("UPDATE HealthImport SET Patient_ID = 0 FROM HealthImport, Health WHERE HealthImport.Patient_ID = Health.Patient_ID AND HealthImport.RegDate = Health.RegDate");

                SP_Before("Health");

                // HealthImportLog gets a temporary OldHealthID column to hold the source HealthID
                // of logged rows.
                DropColumn("HealthImportLog", "OldHealthID"); 
                _objMSSQLDM.ExecuteSQL("ALTER TABLE HealthImportLog ADD OldHealthID int");

                // Only Patient_ID = 0 rows are logged and deleted; rows with NULL Patient_ID stay
                // in HealthImport but fail the PatientActor filter on the insert below.
                _objMSSQLDM.ExecuteSQL("INSERT INTO HealthImportLog ([OldHealthID],[Employee_ID],[SignEmployee_ID],[User_ID],[RegDate],[SignDate],[MedicalTreatment],[MTNotes],[StateOfHealth],[Cave],[UseOfMedication],[Pregnant],[LastTreatment],[VisitCause],[Notes],[Locked],[Invalid],[InvalidationReason], [Patient_ID]) SELECT [HealthID],[Employee_ID],[SignEmployee_ID],[User_ID],[RegDate],[SignDate],[MedicalTreatment],[MTNotes],[StateOfHealth],[Cave],[UseOfMedication],[Pregnant],[LastTreatment],[VisitCause],[Notes],[Locked],[Invalid],[InvalidationReason],[Patient_ID] FROM HealthImport WHERE Patient_ID = 0");
                _objMSSQLDM.ExecuteSQL("DELETE FROM HealthImport WHERE HealthImport.Patient_ID = 0");

                DropColumn("UseOfMedicamentImport", "Import");
                _objMSSQLDM.ExecuteSQL("ALTER TABLE UseOfMedicamentImport ADD Import bit ");
                StringBuilder sb = new StringBuilder();
                // A staged medicament use counts as existing when a live row has the same
                // UseOfMedicamentID, Health_ID, Medicament_ID and trimmed Notes; those get Import
                // = 0 and are deleted, the rest keep NULL.
                sb.AppendLine("UPDATE UseOfMedicamentImport SET Import = 0 FROM UseOfMedicamentImport ");
                sb.AppendLine("INNER JOIN UseOfMedicament ON UseOfMedicamentImport.UseOfMedicamentID = UseOfMedicament.UseOfMedicamentID ");
                sb.AppendLine("WHERE UseOfMedicamentImport.Health_ID = UseOfMedicament.Health_ID AND ");
                sb.AppendLine("UseOfMedicamentImport.Medicament_ID = UseOfMedicament.Medicament_ID AND ");
                sb.AppendLine("LTRIM(RTRIM(UseOfMedicamentImport.Notes)) = LTRIM(RTRIM(UseOfMedicament.Notes))");
                _objMSSQLDM.ExecuteSQL(sb.ToString());
                _objMSSQLDM.ExecuteSQL("DELETE FROM UseOfMedicamentImport WHERE Import = 0 ");

                // New health fields must get their codes before UpdateHealthProp matches props to
                // fields by code.
                UpdateAndCreateHealthFields();

                // Live Health rows start with NULL in the fresh column, so only rows inserted here
                // carry a source HealthID.
                DropColumn("Health", "OldHealthID");
                _objMSSQLDM.ExecuteSQL("ALTER TABLE Health ADD OldHealthID int");
                
                // Only records whose patient exists in PatientActor are inserted, in source
                // HealthID order; OldHealthID keeps the source HealthID for the two calls below.
                _objMSSQLDM.ExecuteSQL("INSERT INTO Health ([Patient_ID],[Employee_ID],[SignEmployee_ID],[User_ID],[RegDate],[SignDate],[MedicalTreatment],[MTNotes],[StateOfHealth],[Cave],[UseOfMedication],[Pregnant],[LastTreatment],[VisitCause],[Notes],[Locked],[Invalid],[InvalidationReason],[OldHealthID]) SELECT Patient_ID,Employee_ID,SignEmployee_ID,[User_ID],RegDate,SignDate,MedicalTreatment,MTNotes,StateOfHealth,Cave,UseOfMedication,Pregnant,LastTreatment,VisitCause,Notes,Locked,Invalid,InvalidationReason, HealthID As OldHealthID FROM HealthImport WHERE Patient_ID IN(SELECT ActorID FROM PatientActor) ORDER BY HealthID");
    
                // Both calls translate Health_ID through Health.OldHealthID, so they must run
                // before finally drops that column.
                UpdateHealthProp();
                UpdateAndInsertUseOfMedicament();

                SP_After("Health");
            }
            catch (Exception ex)
            {
                _importError = true;
                HandleError(ex);
            }
            finally
            {
                // All three temporary columns are dropped on every path.
                DropColumn("HealthImportLog", "OldHealthID");
                DropColumn("UseOfMedicamentImport", "Import");
                DropColumn("Health", "OldHealthID");
            }
        }

        /// <summary>
        /// Splits HealthFieldImport into fields already present live (matched by trimmed FieldName)
        /// and new ones. New fields receive codes above the live maximum, their HealthPropImport
        /// rows take over those codes, existing fields are removed from staging, and new
        /// non-standard fields are inserted into HealthField. A temporary HealthFieldExists column
        /// carries the split and is dropped at the end.
        /// </summary>
        private void UpdateAndCreateHealthFields()
        {
            DropColumn("HealthFieldImport", "HealthFieldExists");
            _objMSSQLDM.ExecuteSQL("ALTER TABLE HealthFieldImport ADD HealthFieldExists BIT");
            // Every row starts as new (0) before the match below.
            _objMSSQLDM.ExecuteSQL("UPDATE HealthFieldImport SET HealthFieldExists = 0 FROM HealthFieldImport ");

            StringBuilder sb = new StringBuilder();
            // Names are compared after trimming spaces on both sides; a match sets the flag to 1.
            sb.AppendLine("UPDATE HealthFieldImport SET HealthFieldExists = 1 FROM HealthFieldImport ");
            sb.AppendLine("INNER JOIN HealthField");
            sb.AppendLine("ON ( LTRIM(RTRIM(HealthFieldImport.FieldName)) = LTRIM(RTRIM(HealthField.FieldName)))");
            _objMSSQLDM.ExecuteSQL(sb.ToString());


            StringBuilder _sb = new StringBuilder();
            // Code numbering for new fields: all first take the live maximum, then the same UPDATE
            // adds 10 times a counter that grows by one per row, so the new codes are spaced 10
            // apart from that maximum upward. Which row gets which code is not fixed. If
            // HealthField has no rows, @maxCode is NULL and every new code stays NULL.
            _sb.AppendLine("declare @maxCode int ");
            _sb.AppendLine("set @maxCode = (SELECT MAX(Code) FROM HealthField)");
            _sb.AppendLine("select @maxCode ");
            _sb.AppendLine("declare @count int ");
            _sb.AppendLine("set @count = 0 ");
            _sb.AppendLine("UPDATE HealthFieldImport SET Code = @maxCode WHERE HealthFieldExists = 0");
            _sb.AppendLine("UPDATE HealthFieldImport SET Code = Code + (10 * @count), @count=@count+1 WHERE HealthFieldExists = 0");
            _objMSSQLDM.ExecuteSQL(_sb.ToString());

            StringBuilder _sb_3 = new StringBuilder();
            // Props of new fields take the new field code, so UpdateHealthProp can later find the
            // inserted field by code. Props of existing fields keep their source PropCode.
            _sb_3.AppendLine("UPDATE HealthPropImport SET HealthPropImport.PropCode = HealthFieldImport.Code FROM HealthPropImport ");
            _sb_3.AppendLine("INNER JOIN HealthFieldImport ON HealthFieldImport.HealthFieldID = HealthPropImport.HealthField_ID ");
            _sb_3.AppendLine("WHERE HealthFieldImport.HealthFieldExists = 0");
            _objMSSQLDM.ExecuteSQL(_sb_3.ToString());

            // Existing fields leave staging; their props are matched later only by PropCode
            // against live codes.
            _objMSSQLDM.ExecuteSQL("Delete FROM HealthFieldImport WHERE HealthFieldExists = 1");
            // Props whose health record was logged or deleted above are dropped here.
            _objMSSQLDM.ExecuteSQL("Delete FROM HealthPropImport WHERE Health_ID not in(SELECT HealthID FROM HealthImport) ");

            // Only non-standard new fields are inserted; standard fields not found by name are not
            // created.
            _objMSSQLDM.ExecuteSQL("INSERT INTO HealthField ([FieldName],[Priority],[GenCave],[Code],[IsStandard],[InUse],[CreationDate],[CS_FieldName],[HealthFieldType]) SELECT FieldName,Priority,GenCave,Code,IsStandard,InUse,CreationDate,CS_FieldName,HealthFieldType FROM HealthFieldImport WHERE HealthFieldExists = 0 AND IsStandard = 0");
            DropColumn("HealthFieldImport", "HealthFieldExists");
        }

        /// <summary>
        /// Translates HealthPropImport to live IDs and inserts it with the two HealthProp foreign
        /// keys dropped, then deletes every HealthProp row whose Health or HealthField is missing
        /// and adds the two constraints back.
        /// </summary>
        private void UpdateHealthProp()
        {
            // Health_ID becomes the live HealthID whose OldHealthID equals the staged one, or 0
            // when that record was not inserted. Example: staged Health_ID 31 and a live row
            // (HealthID 880, OldHealthID 31) give 880.
            _objMSSQLDM.ExecuteSQL("UPDATE HealthPropImport SET Health_ID = ISNULL((SELECT HealthID FROM Health WHERE Health.OldHealthID = HealthPropImport.Health_ID), 0) ");
            // HealthField_ID is the live field with the prop's PropCode, or 0; the LEFT JOIN adds
            // no filter. If two live fields share a code the subquery returns several rows and SQL
            // Server raises an error, which ImportHealth catches.
            _objMSSQLDM.ExecuteSQL("UPDATE HealthPropImport SET HealthField_ID = ISNULL((select HealthField.HealthFieldID from HealthField LEFT JOIN HealthFieldImport ON HealthFieldImport.HealthFieldID = HealthField.HealthFieldID WHERE HealthField.Code = HealthPropImport.PropCode), 0)  ");
            // Props of records not inserted are dropped; props with HealthField_ID 0 stay and are
            // removed by the cleanup below.
            _objMSSQLDM.ExecuteSQL("Delete FROM HealthPropImport WHERE Health_ID = 0  ");
           
            // The constraints are dropped so the insert cannot fail on a reference; the two
            // cleanups below remove orphaned rows before the constraints are recreated.
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "HealthProp", "FK_HealthProp_Health_ID");
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "HealthProp", "FK_HealthProp_HealthField_ID");
            _objMSSQLDM.ExecuteSQL("INSERT INTO HealthProp ([Health_ID],[HealthField_ID],[PropValue],[PropCode],[PropNB]) SELECT Health_ID,HealthField_ID,PropValue,PropCode,PropNB FROM HealthPropImport");

            int RowsAffected = 0 ;
            string Err = "";
            string Qry = "";
            DataSet ds = new DataSet() ;
            
            // Finds every HealthProp row in the whole table, not only imported ones, whose Health
            // row is missing; DataAdapter.Fill names the first result table Table.
            Qry = "select * from HealthProp u left join Health m on u.Health_ID = m.HealthID where m.HealthID is null" ;
            ds = _objMSSQLDM.ExecuteSQLAdapter(Qry, ref RowsAffected, ref Err);
            if (ds != null)
            {
                if (ds.Tables.Contains("Table"))
                {
                    if (ds.Tables["Table"].Rows.Count > 0)
                    {
                        foreach (DataRow row in ds.Tables["Table"].Rows)
                        {
                            // Deletes the orphans one statement per row.
                            _objMSSQLDM.ExecuteSQL("DELETE FROM HealthProp WHERE HealthPropID = " + row["HealthPropID"].ToString());
                        }
                    }
                }
            }

            // Same cleanup for rows whose HealthField is missing, including imported props that
            // got HealthField_ID 0.
            Qry = "select * from HealthProp u left join HealthField m on u.HealthField_ID = m.HealthFieldID where m.HealthFieldID is null" ;
            ds = _objMSSQLDM.ExecuteSQLAdapter(Qry, ref RowsAffected, ref Err);
            if (ds != null)
            {
                if (ds.Tables.Contains("Table"))
                {
                    if (ds.Tables["Table"].Rows.Count > 0)
                    {
                        foreach (DataRow row in ds.Tables["Table"].Rows)
                        {
                            _objMSSQLDM.ExecuteSQL("DELETE FROM HealthProp WHERE HealthPropID = " + row["HealthPropID"].ToString());
                        }
                    }
                }
            }


            // Adding the constraints checks the existing rows, which the two cleanups above have
            // prepared.
            _objMSSQLDM.ExecuteSQL(" ALTER TABLE HealthProp ADD CONSTRAINT FK_HealthProp_Health_ID FOREIGN KEY (Health_Id) REFERENCES Health(HealthId)");
            _objMSSQLDM.ExecuteSQL(" ALTER TABLE HealthProp ADD CONSTRAINT FK_HealthProp_HealthField_ID FOREIGN KEY (HealthField_ID) REFERENCES HealthField(HealthFieldID)");
    
        }

        private void UpdateAndInsertHealth()
        {
        }

        /// <summary>
        /// Translates UseOfMedicamentImport to live IDs and inserts it. Health_ID goes through
        /// Health.OldHealthID; medicaments are matched by name, and names not yet in Medicament are
        /// created inactive (Active 0) and then matched again through a temporary table.
        /// </summary>
        private void UpdateAndInsertUseOfMedicament()
        {
            // Rows whose health record was not inserted get 0 and are deleted next.
            _objMSSQLDM.ExecuteSQL("UPDATE UseOfMedicamentImport SET Health_ID = ISNULL((SELECT HealthID FROM Health WHERE Health.OldHealthID = UseOfMedicamentImport.Health_ID), 0) ");
            _objMSSQLDM.ExecuteSQL("Delete FROM UseOfMedicamentImport WHERE Health_ID = 0  ");
            // 0 marks a name with no live medicament.
            _objMSSQLDM.ExecuteSQL("UPDATE UseOfMedicamentImport SET Medicament_ID = ISNULL((SELECT DISTINCT TOP 1 MedicamentID FROM Medicament WHERE Medicament.MedicamentName = UseOfMedicamentImport.MedicamentName), 0) ");
            // DISTINCT creates one medicament per unknown name even when many rows share it.
            _objMSSQLDM.ExecuteSQL("INSERT INTO Medicament ([MedicamentName], [Active]) SELECT DISTINCT MedicamentName, 0 FROM UseOfMedicamentImport WHERE Medicament_ID = 0");
            StringBuilder sb = new StringBuilder();
            // Maps the names still at 0 to the IDs the insert above created; the temporary table
            // is dropped in the same batch.
            sb.AppendLine("SELECT distinct medicamentid, Medicament.MedicamentName into #tempUseMedicamentImport FROM Medicament, ");
            sb.AppendLine("UseOfMedicamentImport WHERE ");
            sb.AppendLine("Medicament.MedicamentName = UseOfMedicamentImport.MedicamentName AND ");
            sb.AppendLine("UseOfMedicamentImport.Medicament_ID = 0 ");
            sb.AppendLine("UPDATE UseOfMedicamentImport SET UseOfMedicamentImport.Medicament_ID = temp.MedicamentId ");
            sb.AppendLine("FROM UseOfMedicamentImport ");
            sb.AppendLine("INNER JOIN #tempUseMedicamentImport temp ON UseOfMedicamentImport.MedicamentName = temp.MedicamentName ");
            sb.AppendLine("drop table #tempUseMedicamentImport ");
            _objMSSQLDM.ExecuteSQL(sb.ToString());
            // Rows still at 0 are skipped; a NULL MedicamentName never matches by = and so stays
            // 0.
            _objMSSQLDM.ExecuteSQL("INSERT INTO UseOfMedicament ([Health_ID], [Medicament_ID], [Notes])SELECT Health_ID, Medicament_ID, Notes FROM UseOfMedicamentImport WHERE Medicament_ID <> 0 ");
        }
        /// <summary>
        /// Bulk-copies ds.Tables[tableName] into the SQL table of the same name, or into
        /// differentDestinationTableName when given, on its own connection and transaction: the
        /// rows of one table are committed together, apart from the statements run through
        /// _objMSSQLDM. Columns are mapped by name. Returns true whenever it returns; failures
        /// surface as exceptions.
        /// </summary>
        private bool BulkCopyIntoTable(DataSet ds, string tableName, string differentDestinationTableName = "")
        {
            SqlTransaction externalTransaction;
            SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString);
            connection.Open();
            externalTransaction = connection.BeginTransaction();
            // KeepIdentity writes the source identity values instead of new ones; the import steps
            // later save these into their Old columns as source IDs.
            SqlBulkCopy objSqlBulkCopy = new SqlBulkCopy(connection, SqlBulkCopyOptions.KeepIdentity, externalTransaction);
            objSqlBulkCopy.DestinationTableName = differentDestinationTableName != "" ? differentDestinationTableName : tableName;
            foreach (DataColumn column in ds.Tables[tableName].Columns)
            {
                // A column whose extended property DoNotBulcCopy (spelled as in the code) parses
                // as true is not mapped; false or no property maps it. bool.Parse throws for any
                // text other than true or false, case ignored.
                if (column.ExtendedProperties.ContainsKey("DoNotBulcCopy"))
                {
                    if (!bool.Parse(column.ExtendedProperties["DoNotBulcCopy"].ToString()))
                    {
                        objSqlBulkCopy.ColumnMappings.Add(column.ColumnName, column.ColumnName);
                    }
                }
                else
                {
                    objSqlBulkCopy.ColumnMappings.Add(column.ColumnName, column.ColumnName);
                }
            }

            DataTable _temp = ds.Tables[tableName];
            // RecallImport and RecallSettingImport are reduced to the first row for each GUID, so
            // duplicate GUIDs in the source reach the staging table only once. Field<Guid> throws
            // when the GUID is DBNull.
            if (tableName == "RecallImport")
            {
                _temp = ds.Tables[tableName].AsEnumerable().GroupBy(x => x.Field<Guid>("RecallGUID")).Select(g => g.First()).CopyToDataTable();
            }
            else if (tableName == "RecallSettingImport") { 
                _temp = ds.Tables[tableName].AsEnumerable().GroupBy(x => x.Field<Guid>("RecallSettingGUID")).Select(g => g.First()).CopyToDataTable();
            }
            // Rows are sent in batches of 1000, all inside the one transaction committed below.
            objSqlBulkCopy.BatchSize = 1000;
            objSqlBulkCopy.WriteToServer(_temp);
            externalTransaction.Commit();
            connection.Close();
            return true;
        }
        /// <summary>
        /// Copies only ActorID and EmployeeLicenseID from the Employee DataTable into
        /// destinationTable, on its own connection and transaction; the other columns of the source
        /// table are not copied.
        /// </summary>
        private bool BulkcopyEmplyeeRefImport(DataSet ds, string destinationTable)
        {

            SqlTransaction externalTransaction;
            SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString);
            connection.Open();
            externalTransaction = connection.BeginTransaction();
            SqlBulkCopy objSqlBulkCopy = new SqlBulkCopy(connection, SqlBulkCopyOptions.KeepIdentity, externalTransaction);
            objSqlBulkCopy.DestinationTableName = destinationTable;
            objSqlBulkCopy.ColumnMappings.Add("ActorID", "ActorID");
            objSqlBulkCopy.ColumnMappings.Add("EmployeeLicenseID", "EmployeeLicenseID");
            objSqlBulkCopy.BatchSize = 1000;
            objSqlBulkCopy.WriteToServer(ds.Tables["Employee"]);
            externalTransaction.Commit();
            connection.Close();
            return true;

        }
        /// <summary>
        /// Business counterpart: ActorID and BusinessLicenseID from the Business DataTable,
        /// committed as one transaction.
        /// </summary>
        private bool BulkcopyBusinessRefImport(DataSet ds, string destinationTable)
        {

            SqlTransaction externalTransaction;
            SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString);
            connection.Open();
            externalTransaction = connection.BeginTransaction();
            SqlBulkCopy objSqlBulkCopy = new SqlBulkCopy(connection, SqlBulkCopyOptions.KeepIdentity, externalTransaction);
            objSqlBulkCopy.DestinationTableName = destinationTable;
            objSqlBulkCopy.ColumnMappings.Add("ActorID", "ActorID");
            objSqlBulkCopy.ColumnMappings.Add("BusinessLicenseID", "BusinessLicenseID");
            objSqlBulkCopy.BatchSize = 1000;
            objSqlBulkCopy.WriteToServer(ds.Tables["Business"]);
            externalTransaction.Commit();
            connection.Close();
            return true;

        }
        /// <summary>
        /// In-memory import of _dsToImport. IDs are parked in Old columns and zeroed, businesses
        /// and employees are matched or saved so references can be rewritten to their new IDs,
        /// patients are checked and matched, bookings are saved and their patients rewritten, and
        /// periods are mapped to the saved bookings. _dsToImport must contain PatientImport,
        /// Patient, Recall, Booking, Business, Employee and Period, which are read without checks.
        /// Returns the same dataset object, modified.
        /// </summary>
        public DataSet importDataFromDataSet(int newEmployeeID, int newBusinessID, bool health, bool journal, bool recallData, bool checkIfPatientExists, OpusDelegates.WriteProgressInfo progressInfo)
        {
            int importedPatients = 0;
            _newEmployeeID = newEmployeeID;
            _newBusinessID = newBusinessID;

            // Progress goes to the callback given to the constructor.
            writeProgressInfo("Preparing data-tables for import...", false, 0);

            //Remove Patient EconomicResp_ID till next build 
            resetNonSupportedFields(ref _dsToImport);
            //PatientImport
            _dsToImport.Tables["PatientImport"].PrimaryKey = null;
            // Copies ActorID into OldPatientActorID and zeroes it in PatientImport, and does the
            // same for Booking.Actor_ID; the primary key is cleared first because many rows now
            // share 0.
            resetPatientActorID(ref _dsToImport, "PatientImport", "ActorID");
            resetPatientActorID(ref _dsToImport, "Booking", "Actor_ID");

            //Business
            _dsToImport.Tables["Business"].PrimaryKey = null;
            // Business.ActorID and PatientImport.RespBusiness_ID are each saved into an
            // OldBusinessID column of their own table and zeroed.
            resetBusinessActorID(ref _dsToImport, "Business", "ActorID");
            resetBusinessActorID(ref _dsToImport, "PatientImport", "RespBusiness_ID");

            //Employee
            _dsToImport.Tables["Employee"].PrimaryKey = null;
            // Employee IDs are saved into OldEmployeeID per table; null IDs stay null, which
            // updateEmployeeID later skips.
            resetEmployeeActorID(ref _dsToImport, "Employee", "ActorID");
            resetEmployeeActorID(ref _dsToImport, "PatientImport", "RespEmployee_ID");
            resetEmployeeActorID(ref _dsToImport, "Booking", "RespEmployee_ID");
            resetEmployeeActorID(ref _dsToImport, "Period", "Employee_ID");

            //Booking
            resetBookingID(ref _dsToImport, "Booking", "BookingID");
            // Booking.BookingID and Period.Booking_ID are saved into OldBookingID and zeroed, so
            // Period can be remapped after the bookings are saved.
            resetBookingID(ref _dsToImport, "Period", "Booking_ID");

            //Business
            addBusinessExistsInfo(ref _dsToImport);
            // Runs after addBusinessExistsInfo has marked new businesses Added; saves them and
            // writes the saved values back before updateBusinessID reads Business.ActorID.
            importBusinessTable(ref _dsToImport);
            // PatientImport.RespBusiness_ID becomes the ActorID of the Business row with the same
            // OldBusinessID, or 0.
            updateBusinessID(ref _dsToImport, "PatientImport", "RespBusiness_ID");

            //Employee
            addEmployeeExistsInfo(ref _dsToImport);
            // Saves employees marked Added and copies back their ActorID; the three updates below
            // then rewrite the employee references.
            importEmployeeTable(ref _dsToImport);
            updateEmployeeID(ref _dsToImport, "PatientImport", "RespEmployee_ID");
            updateEmployeeID(ref _dsToImport, "Booking", "RespEmployee_ID");
            updateEmployeeID(ref _dsToImport, "Period", "Employee_ID");


            // verifyPatientData must run first: addPatientsExistInfo casts ErrorCode to int, which
            // verifyPatientData sets on every row.
            verifyPatientData(ref _dsToImport, health);
            addPatientsExistInfo(ref _dsToImport, _newEmployeeID, _newBusinessID);
            importedPatients = importPatientTable(ref _dsToImport, true);
            // Booking.Actor_ID becomes the ActorID of the PatientImport row with the same
            // OldPatientActorID, or 0 when none matches.
            updatePatientActorID(ref _dsToImport, "Booking", "Actor_ID");

            writeProgressInfo("Importing data...", false, 0);

            //Booking
            verifyBookingData(ref _dsToImport);
            // Records how many matching bookings exist (ExistingRow) for each row; ErrorCode comes
            // from verifyBookingData.
            addBookingExistsInfo(ref _dsToImport);
            foreach (DataRow row in _dsToImport.Tables["Booking"].Rows)
            {
                row.SetAdded();
            }
            // Saves Added bookings one at a time and marks them Imported with their saved
            // BookingID.
            importBookingTable(ref _dsToImport);

            //Period
            updateBookingID(ref _dsToImport, "Period", "Booking_ID");
            // Period rows get ErrorCode 0 before addPeriodExistInfo reads it.
            verifyPeriodData(ref _dsToImport);
            // Periods of imported bookings are marked Added with negative temporary IDs.
            addPeriodExistInfo(ref _dsToImport);

            // The message reports the value importPatientTable returned.
            if (importedPatients > 0)
            {
                writeProgressInfo(importedPatients.ToString() + " patient(s) where succefully imported!", true, 0);
            }
            else
            {
                writeProgressInfo("No patients where imported!", true, 0);
            }

            // The caller gets the same dataset object this instance holds.
            return _dsToImport;
        }
        /// <summary>
        /// Clears columns this path does not carry over: Patient.EconomicResp_ID,
        /// Recall.BookingModel_ID and three Booking columns. AcceptChanges makes these edits part
        /// of the rows' original state, so they do not show as pending modifications.
        /// </summary>
        private void resetNonSupportedFields(ref DataSet ds)
        {
            //Patient
            for (int i = 0; i < ds.Tables["PatientImport"].Rows.Count; i++)
            {
                ds.Tables["Patient"].Rows[i]["EconomicResp_ID"] = DBNull.Value;
            }

            //Recall
            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                ds.Tables["Recall"].Rows[i]["BookingModel_ID"] = DBNull.Value;
            }

            //Booking
            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                ds.Tables["Booking"].Rows[i]["RegByUser_ID"] = DBNull.Value;
                ds.Tables["Booking"].Rows[i]["BookingDuration_ID"] = DBNull.Value;
                ds.Tables["Booking"].Rows[i]["Meeting_ID"] = DBNull.Value;
            }
            ds.Tables["Patient"].AcceptChanges();
            ds.Tables["Recall"].AcceptChanges();
            ds.Tables["Booking"].AcceptChanges();

        }
        /// <summary>
        /// Saves each row's actorIDColumn into OldPatientActorID (added as an int column when
        /// missing) and sets the ID to 0. The primary key is removed because zeroing would make key
        /// values collide and raise ConstraintException. Tables missing from ds are skipped.
        /// </summary>
        private void resetPatientActorID(ref DataSet ds, string tableName, string actorIDColumn)
        {
            if (!ds.Tables.Contains(tableName)) { return; }

            ds.Tables[tableName].PrimaryKey = null;
            if (!ds.Tables[tableName].Columns.Contains("OldPatientActorID"))
            {
                DataColumn column = new DataColumn("OldPatientActorID", typeof(int));
                ds.Tables[tableName].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
            {
                ds.Tables[tableName].Rows[i]["OldPatientActorID"] = ds.Tables[tableName].Rows[i][actorIDColumn];
                ds.Tables[tableName].Rows[i][actorIDColumn] = 0;
            }
        }
        /// <summary>
        /// Saves actorIDColumn into OldEmployeeID and zeroes it only where a value existed; a
        /// DBNull ID stays DBNull and so does its OldEmployeeID, which updateEmployeeID skips.
        /// Tables missing from ds are skipped.
        /// </summary>
        private void resetEmployeeActorID(ref DataSet ds, string tableName, string actorIDColumn)
        {
            if (!ds.Tables.Contains(tableName)) { return; }

            if (!ds.Tables[tableName].Columns.Contains("OldEmployeeID"))
            {
                DataColumn column = new DataColumn("OldEmployeeID", typeof(int));
                ds.Tables[tableName].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
            {
                ds.Tables[tableName].Rows[i]["OldEmployeeID"] = ds.Tables[tableName].Rows[i][actorIDColumn];

                if (ds.Tables[tableName].Rows[i]["OldEmployeeID"] != DBNull.Value)
                {
                    ds.Tables[tableName].Rows[i][actorIDColumn] = 0;
                }
            }
        }
        /// <summary>
        /// Saves actorIDColumn into OldBusinessID and zeroes it; on the Business table itself
        /// Enterprise_ID is also cleared. The name check ignores case.
        /// </summary>
        private void resetBusinessActorID(ref DataSet ds, string tableName, string actorIDColumn)
        {
            if (!ds.Tables.Contains(tableName)) { return; }

            if (!ds.Tables[tableName].Columns.Contains("OldBusinessID"))
            {
                DataColumn column = new DataColumn("OldBusinessID", typeof(int));
                ds.Tables[tableName].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
            {
                ds.Tables[tableName].Rows[i]["OldBusinessID"] = ds.Tables[tableName].Rows[i][actorIDColumn];
                ds.Tables[tableName].Rows[i][actorIDColumn] = 0;

                if (tableName.ToLower() == "business")
                {
                    ds.Tables[tableName].Rows[i]["Enterprise_ID"] = DBNull.Value;
                }

            }
        }
        /// <summary>
        /// Saves actorIDColumn into OldBookingID and zeroes it on every row; tables missing from ds
        /// are skipped.
        /// </summary>
        private void resetBookingID(ref DataSet ds, string tableName, string actorIDColumn)
        {
            if (!ds.Tables.Contains(tableName)) { return; }

            if (!ds.Tables[tableName].Columns.Contains("OldBookingID"))
            {
                DataColumn column = new DataColumn("OldBookingID", typeof(int));
                ds.Tables[tableName].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
            {
                ds.Tables[tableName].Rows[i]["OldBookingID"] = ds.Tables[tableName].Rows[i][actorIDColumn];
                ds.Tables[tableName].Rows[i][actorIDColumn] = 0;
            }
        }
        /// <summary>
        /// Saves Health.SignEmployee_ID into OldSignID and zeroes it; updateHealthSignID later
        /// restores it as a translated employee ID or DBNull.
        /// </summary>
        private void resetHealthSignID(ref DataSet ds)
        {
            if (!ds.Tables["Health"].Columns.Contains("OldSignID"))
            {
                DataColumn column = new DataColumn("OldSignID", typeof(int));
                ds.Tables["Health"].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables["Health"].Rows.Count; i++)
            {
                ds.Tables["Health"].Rows[i]["OldSignID"] = ds.Tables["Health"].Rows[i]["SignEmployee_ID"];
                ds.Tables["Health"].Rows[i]["SignEmployee_ID"] = 0;
            }
        }
        /// <summary>
        /// Saves lnkActorGroup.Actor_ID into oldPatientActorID and zeroes it; the table is
        /// optional.
        /// </summary>
        private void resetlnkActorGroupID(ref DataSet ds)
        {
            if (!ds.Tables.Contains("lnkActorGroup")) { return; }

            if (!ds.Tables["lnkActorGroup"].Columns.Contains("oldPatientActorID"))
            {
                DataColumn column = new DataColumn("oldPatientActorID", typeof(int));
                ds.Tables["lnkActorGroup"].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables["lnkActorGroup"].Rows.Count; i++)
            {
                ds.Tables["lnkActorGroup"].Rows[i]["oldPatientActorID"] = ds.Tables["lnkActorGroup"].Rows[i]["Actor_ID"];
                ds.Tables["lnkActorGroup"].Rows[i]["Actor_ID"] = 0;
            }
        }
        /// <summary>
        /// Saves ActorGroup.ActorGroupID into OldActorGroupID and zeroes it; findNewActorID maps
        /// lnkActorGroup references back through this column.
        /// </summary>
        private void resetActorGroupID(ref DataSet ds)
        {
            if (!ds.Tables.Contains("ActorGroup")) { return; }

            if (!ds.Tables["ActorGroup"].Columns.Contains("OldActorGroupID"))
            {
                DataColumn column = new DataColumn("OldActorGroupID", typeof(int));
                ds.Tables["ActorGroup"].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables["ActorGroup"].Rows.Count; i++)
            {
                ds.Tables["ActorGroup"].Rows[i]["OldActorGroupID"] = ds.Tables["ActorGroup"].Rows[i]["ActorGroupID"];
                ds.Tables["ActorGroup"].Rows[i]["ActorGroupID"] = 0;
            }
        }
        /// <summary>
        /// Sets ErrorCode on every PatientImport row as bit flags: 1 when FirstName or LastName is
        /// empty or DBNull, 2 when BirthDate is DBNull. Example: a row with names but no birth date
        /// gets 2; a row with neither gets 3. AcceptChanges then clears the pending edits.
        /// </summary>
        private void verifyPatientData(ref DataSet ds, bool importHealth)
        {
            DataRow row = null;
            int errCount = 0;

            if (!ds.Tables["PatientImport"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["PatientImport"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["PatientImport"].Rows.Count; i++)
            {
                row = ds.Tables["PatientImport"].Rows[i];
                errCount = 0;

                if (OPUS.General.Functions.NotDBNullString(row["Firstname"]) == "" || OPUS.General.Functions.NotDBNullString(row["LastName"]) == "")
                {
                    errCount += 1;
                }
                if (row["BirthDate"] == System.DBNull.Value)
                {
                    errCount += 2;
                }

                row["ErrorCode"] = errCount;
            }
            ds.Tables["PatientImport"].AcceptChanges();
        }
        /// <summary>
        /// Reads the third character of value: an even digit gives 2, an odd digit 1, and anything
        /// else, or a value of three characters or fewer, gives 0. Example: "12345" gives 1 (digit
        /// 3), "ab4x" gives 2, "ab4" gives 0.
        /// </summary>
        private int setSex(string value)
        {
            if (value.Length > 3 && OPUS.General.Functions.IsInteger(value.Substring(2, 1)))
            {
                if (int.Parse(value.Substring(2, 1)) % 2 == 0)
                {
                    return 2;
                }
                else
                {
                    return 1;
                }
            }
            return 0;
        }
        /// <summary>
        /// For each PatientImport row, asks PatientFetcher.getPatientActorID for matching patients
        /// and stores the count in ExistingPatients. Rows with ErrorCode 0 then take one of three
        /// paths: one match takes its ActorID; several matches take the first one's ActorID and
        /// ErrorCode 6; none get a new negative ActorID, the given responsible employee and
        /// business, CustomerNo 0, CreationType 2 when unset, and are marked Added.
        /// </summary>
        private void addPatientsExistInfo(ref DataSet ds, int respEmployeeID, int respBusinessID)
        {
            PatientFetcher objPatientFetcher = new PatientFetcher();
            objPatientFetcher.LoginInfo = _loginInfo;
            DataSet patientActorId = null;
            int newPatientActorID = -1;

            if (!ds.Tables["PatientImport"].Columns.Contains("ExistingPatients"))
            {
                DataColumn column = new DataColumn("ExistingPatients", typeof(int));
                ds.Tables["PatientImport"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["PatientImport"].Rows.Count; i++)
            {
                patientActorId = objPatientFetcher.getPatientActorID(ds.Tables["PatientImport"].Rows[i]);
                ds.Tables["PatientImport"].Rows[i]["ExistingPatients"] = patientActorId.Tables["Patient"].Rows.Count;
                if ((int)ds.Tables["PatientImport"].Rows[i]["ErrorCode"] == 0)
                {
                    if (patientActorId.Tables["Patient"].Rows.Count == 1)
                    {
                        ds.Tables["PatientImport"].Rows[i]["ActorID"] = patientActorId.Tables["Patient"].Rows[0]["ActorID"];
                        // AcceptChanges leaves the row Unchanged, so it is not saved as new.
                        ds.Tables["PatientImport"].Rows[i].AcceptChanges();
                    }
                    else if(patientActorId.Tables["Patient"].Rows.Count > 1)
                    {
                        ds.Tables["PatientImport"].Rows[i]["ActorID"] = patientActorId.Tables["Patient"].Rows[0]["ActorID"];
                        ds.Tables["PatientImport"].Rows[i]["ErrorCode"] = 6;
                        ds.Tables["PatientImport"].Rows[i].AcceptChanges();
                    }
                    else
                    {
                        // Temporary IDs count down from -1, so three new patients get -1, -2 and
                        // -3 and stay apart from real IDs.
                        ds.Tables["PatientImport"].Rows[i]["ActorID"] = newPatientActorID;
                        ds.Tables["PatientImport"].Rows[i]["respEmployee_ID"] = respEmployeeID;
                        ds.Tables["PatientImport"].Rows[i]["respBusiness_ID"] = respBusinessID;
                        ds.Tables["PatientImport"].Rows[i]["CustomerNo"] = 0;
                        if (ds.Tables["PatientImport"].Rows[i]["CreationType"] == DBNull.Value)
                        {
                            ds.Tables["PatientImport"].Rows[i]["CreationType"] = Convert.ToInt16(2);
                        }
                        // AcceptChanges first puts the row in the Unchanged state that SetAdded
                        // requires.
                        ds.Tables["PatientImport"].Rows[i].AcceptChanges();
                        ds.Tables["PatientImport"].Rows[i].SetAdded();
                        newPatientActorID--;
                    }
                }
                patientActorId = null;
            }
        }
        /// <summary>
        /// For each Business row, getBusinessActorID decides: a match copies the first result's
        /// ActorID and sets ExistingBusiness 1; no match assigns a negative temporary ActorID (-1,
        /// -2, ...), makes the business inactive, sets ExistingBusiness 0 and marks the row Added
        /// for importBusinessTable.
        /// </summary>
        private void addBusinessExistsInfo(ref DataSet ds)
        {
            BusinessFetcher objBusinessFetcher = new BusinessFetcher();
            objBusinessFetcher.LoginInfo = _loginInfo;
            DataSet BusinessId = null;
            int newBusinessID = -1;

            if (!ds.Tables["Business"].Columns.Contains("ExistingBusiness"))
            {
                DataColumn column = new DataColumn("ExistingBusiness", typeof(int));
                ds.Tables["Business"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Business"].Rows.Count; i++)
            {
                BusinessId = objBusinessFetcher.getBusinessActorID(ds.Tables["Business"].Rows[i]);
                if (BusinessId.Tables["Business"].Rows.Count > 0)
                {
                    ds.Tables["Business"].Rows[i]["ActorID"] = BusinessId.Tables["Business"].Rows[0]["ActorID"];
                    ds.Tables["Business"].Rows[i]["ExistingBusiness"] = 1;
                    ds.Tables["Business"].Rows[i].AcceptChanges();
                }
                else
                {
                    ds.Tables["Business"].Rows[i]["ActorID"] = newBusinessID;
                    ds.Tables["Business"].Rows[i]["Active"] = false;
                    ds.Tables["Business"].Rows[i]["ExistingBusiness"] = 0;
                    ds.Tables["Business"].Rows[i].AcceptChanges();
                    ds.Tables["Business"].Rows[i].SetAdded();
                    newBusinessID--;
                }
                BusinessId = null;
            }
        }
        /// <summary>
        /// Employee counterpart of addBusinessExistsInfo; new employees are also given an inactive
        /// license.
        /// </summary>
        private void addEmployeeExistsInfo(ref DataSet ds)
        {
            EmployeeFetcher objEmployeeFetcher = new EmployeeFetcher();
            objEmployeeFetcher.LoginInfo = _loginInfo;
            DataSet EmployeeId = null;
            int newEmployeeID = -1;

            if (!ds.Tables["Employee"].Columns.Contains("ExistingEmployee"))
            {
                DataColumn column = new DataColumn("ExistingEmployee", typeof(int));
                ds.Tables["Employee"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Employee"].Rows.Count; i++)
            {
                EmployeeId = objEmployeeFetcher.getEmployeeActorID(ds.Tables["Employee"].Rows[i]);
                if (EmployeeId.Tables["Employee"].Rows.Count > 0)
                {
                    ds.Tables["Employee"].Rows[i]["ActorID"] = EmployeeId.Tables["Employee"].Rows[0]["ActorID"];
                    ds.Tables["Employee"].Rows[i]["ExistingEmployee"] = 1;
                    ds.Tables["Employee"].Rows[i].AcceptChanges();
                }
                else
                {
                    ds.Tables["Employee"].Rows[i]["ActorID"] = newEmployeeID;
                    ds.Tables["Employee"].Rows[i]["Active"] = false;
                    ds.Tables["Employee"].Rows[i]["ActiveLicense"] = false;
                    ds.Tables["Employee"].Rows[i]["ExistingEmployee"] = 0;
                    ds.Tables["Employee"].Rows[i].AcceptChanges();
                    ds.Tables["Employee"].Rows[i].SetAdded();
                    newEmployeeID--;
                }
                EmployeeId = null;
            }
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets it to 0 on every Endo row; no checks are made.
        /// </summary>
        private void verifyEndoData(ref DataSet ds)
        {
            if (!ds.Tables["Endo"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["Endo"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Endo"].Rows.Count; i++)
            {
                ds.Tables["Endo"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["Endo"].AcceptChanges();
        }
        /// <summary>
        /// Sets ErrorCode on each Journal row as bit flags: 1 for empty Tekst, 2 for missing Dato,
        /// 4 for missing SignDato when signCheck is true. Example: empty text and no SignDato with
        /// signCheck gives 5.
        /// </summary>
        private void verifyJournalData(ref DataSet ds, bool signCheck) {
            DataRow row = null;
            int errCount = 0;
            if (!ds.Tables["Journal"].Columns.Contains("ErrorCode")) {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["Journal"].Columns.Add(column);
            }
            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++) {
                row = ds.Tables["Journal"].Rows[i];
                errCount = 0;
                if (OPUS.General.Functions.NotDBNullString(row["Tekst"]) == "") {
                    errCount += 1;
                }
                if (row["Dato"] == System.DBNull.Value) {
                    errCount += 2;
                }
                if (signCheck && row["SignDato"] == DBNull.Value) {
                    errCount += 4;
                }
                row["ErrorCode"] = errCount;
            }
            ds.Tables["Journal"].AcceptChanges();
        }
        /// <summary>
        /// For Journal rows whose PID belongs to an imported patient, records how many matching
        /// rows RecordFetcher.checkIfRowExists finds; error-free rows with no match get a negative
        /// temporary ID and are marked Added, the rest are made Unchanged. ID is made writable for
        /// the loop and read-only again afterwards.
        /// </summary>
        private void addJournalExistInfo(ref DataSet ds) {
            RecordFetcher objJournalFetcher = new RecordFetcher();
            objJournalFetcher.LoginInfo = _loginInfo;
            DataSet RowId = null;
            int newID = -1;
            if (!ds.Tables["Journal"].Columns.Contains("ExistingRow")) {
                DataColumn column = new DataColumn("ExistingRow", typeof(int));
                ds.Tables["Journal"].Columns.Add(column);
            }
            ds.Tables["Journal"].Columns["ID"].ReadOnly = false;
            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++) {
                if (patientWasImported(ref ds, (int)ds.Tables["Journal"].Rows[i]["PID"])) {
                    RowId = objJournalFetcher.checkIfRowExists(ds.Tables["Journal"].Rows[i]);
                    ds.Tables["Journal"].Rows[i]["ExistingRow"] = RowId.Tables["Journal"].Rows.Count;
                    if (OPUS.General.Functions.NotDBNullInt(ds.Tables["Journal"].Rows[i]["ErrorCode"]) == 0) {
                        if (RowId.Tables["Journal"].Rows.Count == 0) {
                            ds.Tables["Journal"].Rows[i]["ID"] = newID;
                            ds.Tables["Journal"].Rows[i].AcceptChanges();
                            ds.Tables["Journal"].Rows[i].SetAdded();
                            newID--;
                        }
                        else {
                            ds.Tables["Journal"].Rows[i].AcceptChanges();
                        }
                    }
                    RowId = null;
                }
            }
            ds.Tables["Journal"].Columns["ID"].ReadOnly = true;
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets it to 0 on every Recall row.
        /// </summary>
        private void verifyRecallData(ref DataSet ds)
        {
            if (!ds.Tables["Recall"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["Recall"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                ds.Tables["Recall"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["Recall"].AcceptChanges();
        }
        /// <summary>
        /// Stores in ExistingRow how many recalls RecallFetcher.checkIfRecallExists finds;
        /// error-free rows with none are marked Added, rows with some are made Unchanged. ErrorCode
        /// must already be set, since it is cast to int.
        /// </summary>
        private void addRecallExistsInfo(ref DataSet ds)
        {
            RecallFetcher objRecallFetcher = new RecallFetcher();
            objRecallFetcher.LoginInfo = _loginInfo;
            DataSet RecallId = null;

            if (!ds.Tables["Recall"].Columns.Contains("ExistingRow"))
            {
                DataColumn column = new DataColumn("ExistingRow", typeof(int));
                ds.Tables["Recall"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                RecallId = objRecallFetcher.checkIfRecallExists(ds.Tables["Recall"].Rows[i]);
                ds.Tables["Recall"].Rows[i]["ExistingRow"] = RecallId.Tables["Recall"].Rows.Count;
                if ((int)ds.Tables["Recall"].Rows[i]["ErrorCode"] == 0)
                {
                    if (RecallId.Tables["Recall"].Rows.Count == 0)
                    {
                        ds.Tables["Recall"].Rows[i].AcceptChanges();
                        ds.Tables["Recall"].Rows[i].SetAdded();
                    }
                    else
                    {
                        ds.Tables["Recall"].Rows[i].AcceptChanges();
                    }
                }
                RecallId = null;
            }
        }
        /// <summary>
        /// Same pattern for Booking via BookingFetcher.checkIfBookingExists; ErrorCode comes from
        /// verifyBookingData.
        /// </summary>
        private void addBookingExistsInfo(ref DataSet ds)
        {
            BookingFetcher objBookingFetcher = new BookingFetcher();
            objBookingFetcher.LoginInfo = _loginInfo;
            DataSet BookingId = null;

            if (!ds.Tables["Booking"].Columns.Contains("ExistingRow"))
            {
                DataColumn column = new DataColumn("ExistingRow", typeof(int));
                ds.Tables["Booking"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                BookingId = objBookingFetcher.checkIfBookingExists(ds.Tables["Booking"].Rows[i]);
                ds.Tables["Booking"].Rows[i]["ExistingRow"] = BookingId.Tables["Booking"].Rows.Count;
                if ((int)ds.Tables["Booking"].Rows[i]["ErrorCode"] == 0)
                {
                    if (BookingId.Tables["Booking"].Rows.Count == 0)
                    {
                        ds.Tables["Booking"].Rows[i].AcceptChanges();
                        ds.Tables["Booking"].Rows[i].SetAdded();
                    }
                    else
                    {
                        ds.Tables["Booking"].Rows[i].AcceptChanges();
                    }
                }
                BookingId = null;
            }
        }
        /// <summary>
        /// For periods whose Booking_ID is a booking marked Imported, error-free rows get a
        /// negative temporary PeriodID and are marked Added, others are made Unchanged; periods of
        /// bookings not imported are left as they are.
        /// </summary>
        private void addPeriodExistInfo(ref DataSet ds)
        {
            PeriodFetcher objPeriodFetcher = new PeriodFetcher();
            objPeriodFetcher.LoginInfo = _loginInfo;
            int newID = -1;
            for (int i = 0; i < ds.Tables["Period"].Rows.Count; i++)
            {
                if (bookingWasImported(ref ds, (int)ds.Tables["Period"].Rows[i]["Booking_ID"]))
                {
                    if (OPUS.General.Functions.NotDBNullInt(ds.Tables["Period"].Rows[i]["ErrorCode"]) == 0)
                    {
                        ds.Tables["Period"].Rows[i]["PeriodID"] = newID;
                        ds.Tables["Period"].Rows[i].AcceptChanges();
                        ds.Tables["Period"].Rows[i].SetAdded();
                        newID--;
                    }
                    else
                    {
                        ds.Tables["Period"].Rows[i].AcceptChanges();
                    }
                }
            }
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets 0 on every Period row.
        /// </summary>
        private void verifyPeriodData(ref DataSet ds)
        {
            if (!ds.Tables["Period"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["Period"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Period"].Rows.Count; i++)
            {
                ds.Tables["Period"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["Period"].AcceptChanges();
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets 0 on every RecallSetting row.
        /// </summary>
        private void verifyRecallSettingData(ref DataSet ds)
        {
            if (!ds.Tables["RecallSetting"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["RecallSetting"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["RecallSetting"].Rows.Count; i++)
            {
                ds.Tables["RecallSetting"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["RecallSetting"].AcceptChanges();
        }
        /// <summary>
        /// Same existence pattern as addRecallExistsInfo, via checkIfSettingExists on
        /// RecallSetting.
        /// </summary>
        private void addRecallSettingExistsInfo(ref DataSet ds)
        {
            RecallFetcher objRecallFetcher = new RecallFetcher();
            objRecallFetcher.LoginInfo = _loginInfo;
            DataSet Id = null;

            if (!ds.Tables["RecallSetting"].Columns.Contains("ExistingRow"))
            {
                DataColumn column = new DataColumn("ExistingRow", typeof(int));
                ds.Tables["RecallSetting"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["RecallSetting"].Rows.Count; i++)
            {
                Id = objRecallFetcher.checkIfSettingExists(ds.Tables["RecallSetting"].Rows[i]);
                ds.Tables["RecallSetting"].Rows[i]["ExistingRow"] = Id.Tables["RecallSetting"].Rows.Count;
                if ((int)ds.Tables["RecallSetting"].Rows[i]["ErrorCode"] == 0)
                {
                    if (Id.Tables["RecallSetting"].Rows.Count == 0)
                    {
                        ds.Tables["RecallSetting"].Rows[i].AcceptChanges();
                        ds.Tables["RecallSetting"].Rows[i].SetAdded();
                    }
                    else
                    {
                        ds.Tables["RecallSetting"].Rows[i].AcceptChanges();
                    }
                }
                Id = null;
            }
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets 0 on every RecallTimeDesires row.
        /// </summary>
        private void verifyRecallTimeDesiresData(ref DataSet ds)
        {
            if (!ds.Tables["RecallTimeDesires"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["RecallTimeDesires"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["RecallTimeDesires"].Rows.Count; i++)
            {
                ds.Tables["RecallTimeDesires"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["RecallTimeDesires"].AcceptChanges();
        }
        /// <summary>
        /// Same existence pattern via checkIfTimeDesiresExists on RecallTimeDesires.
        /// </summary>
        private void addRecallTimeDesiresExistsInfo(ref DataSet ds)
        {
            RecallFetcher objRecallFetcher = new RecallFetcher();
            objRecallFetcher.LoginInfo = _loginInfo;
            DataSet Id = null;

            if (!ds.Tables["RecallTimeDesires"].Columns.Contains("ExistingRow"))
            {
                DataColumn column = new DataColumn("ExistingRow", typeof(int));
                ds.Tables["RecallTimeDesires"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["RecallTimeDesires"].Rows.Count; i++)
            {
                Id = objRecallFetcher.checkIfTimeDesiresExists(ds.Tables["RecallTimeDesires"].Rows[i]);
                ds.Tables["RecallTimeDesires"].Rows[i]["ExistingRow"] = Id.Tables["RecallTimeDesires"].Rows.Count;
                if ((int)ds.Tables["RecallTimeDesires"].Rows[i]["ErrorCode"] == 0)
                {
                    if (Id.Tables["RecallTimeDesires"].Rows.Count == 0)
                    {
                        ds.Tables["RecallTimeDesires"].Rows[i].AcceptChanges();
                        ds.Tables["RecallTimeDesires"].Rows[i].SetAdded();
                    }
                    else
                    {
                        ds.Tables["RecallTimeDesires"].Rows[i].AcceptChanges();
                    }
                }
                Id = null;
            }
        }
        /// <summary>
        /// Adds ErrorCode when missing and sets 0 on every Booking row, so addBookingExistsInfo can
        /// cast it.
        /// </summary>
        private void verifyBookingData(ref DataSet ds)
        {
            if (!ds.Tables["Booking"].Columns.Contains("ErrorCode"))
            {
                DataColumn column = new DataColumn("ErrorCode", typeof(int));
                ds.Tables["Booking"].Columns.Add(column);
            }

            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                ds.Tables["Booking"].Rows[i]["ErrorCode"] = 0;
            }

            ds.Tables["Booking"].AcceptChanges();
        }
        /// <summary>
        /// Rewrites columnActorID from the row's saved patient ID: findNewActorID with
        /// PatientImport falls to its default case, which searches OldPatientActorID and returns
        /// ActorID. Column lookups by name ignore case, so oldPatientActorID finds
        /// OldPatientActorID.
        /// </summary>
        private void updatePatientActorID(ref DataSet ds, string tableName, string columnActorID)
        {
            if (ds.Tables.Contains(tableName))
            {
                for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
                {
                    ds.Tables[tableName].Rows[i][columnActorID] = findNewActorID(ref ds, "PatientImport", (int)ds.Tables[tableName].Rows[i]["oldPatientActorID"]);
                    ds.Tables[tableName].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Rewrites columnActorID to the ActorID of the Business row whose OldBusinessID matches
        /// the row's own OldBusinessID, or 0.
        /// </summary>
        private void updateBusinessID(ref DataSet ds, string tableName, string columnActorID)
        {
            if (ds.Tables.Contains(tableName))
            {
                for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
                {
                    ds.Tables[tableName].Rows[i][columnActorID] = findNewActorID(ref ds, "business", (int)ds.Tables[tableName].Rows[i]["OldBusinessID"]);
                    ds.Tables[tableName].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Rewrites ActorGroup_ID through ActorGroup's OldActorGroupID-to-ActorGroupID map.
        /// </summary>
        private void updatelnkActorGroupID(ref DataSet ds)
        {
            if (ds.Tables.Contains("lnkActorGroup"))
            {
                for (int i = 0; i < ds.Tables["lnkActorGroup"].Rows.Count; i++)
                {
                    ds.Tables["lnkActorGroup"].Rows[i]["ActorGroup_ID"] = findNewActorID(ref ds, "ActorGroup", (int)ds.Tables["lnkActorGroup"].Rows[i]["ActorGroup_ID"]);
                    ds.Tables["lnkActorGroup"].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Rewrites columnActorID only for rows with a saved employee ID; rows whose ID was null
        /// keep their value.
        /// </summary>
        private void updateEmployeeID(ref DataSet ds, string tableName, string columnActorID)
        {
            if (ds.Tables.Contains(tableName))
            {
                for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
                {
                    if (ds.Tables[tableName].Rows[i]["oldEmployeeID"] != DBNull.Value)
                    {
                        ds.Tables[tableName].Rows[i][columnActorID] = findNewActorID(ref ds, "employee", (int)ds.Tables[tableName].Rows[i]["oldEmployeeID"]);
                        ds.Tables[tableName].Rows[i].AcceptChanges();
                    }
                }
            }
        }
        /// <summary>
        /// Rewrites columnActorID from OldBookingID to the BookingID of the matching Booking row,
        /// or 0.
        /// </summary>
        private void updateBookingID(ref DataSet ds, string tableName, string columnActorID)
        {
            if (ds.Tables.Contains(tableName))
            {
                for (int i = 0; i < ds.Tables[tableName].Rows.Count; i++)
                {
                    ds.Tables[tableName].Rows[i][columnActorID] = findNewID(ref ds, "Booking", (int)ds.Tables[tableName].Rows[i]["oldBookingID"]);
                    ds.Tables[tableName].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Restores SignEmployee_ID: DBNull when no signer was saved, otherwise the translated
        /// employee ID.
        /// </summary>
        private void updateHealthSignID(ref DataSet ds)
        {
            if (ds.Tables.Contains("Health"))
            {
                for (int i = 0; i < ds.Tables["Health"].Rows.Count; i++)
                {
                    //if Employee is not updated
                    if (ds.Tables["Health"].Rows[i]["OldSignID"] == DBNull.Value)
                    {
                        ds.Tables["Health"].Rows[i]["SignEmployee_ID"] = DBNull.Value;
                    }
                    else
                    {
                        ds.Tables["Health"].Rows[i]["SignEmployee_ID"] = findNewActorID(ref ds, "employee", (int)ds.Tables["Health"].Rows[i]["OldSignID"]);
                    }
                    ds.Tables["Health"].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Linear search of ds.Tables[table] for the row whose old-ID column equals OldActorID,
        /// returning its new-ID column, or 0 when none matches. The table name, case ignored, picks
        /// the columns: business uses OldBusinessID, employee OldEmployeeID, booking
        /// OldPatientActorID with Actor_ID, actorgroup OldActorGroupID with ActorGroupID, and every
        /// other name OldPatientActorID with ActorID. Example: a Business row (OldBusinessID 7,
        /// ActorID 31) makes a lookup of 7 return 31.
        /// </summary>
        private int findNewActorID(ref DataSet ds, string table, int OldActorID)
        {
            string newIDName = "ActorID";
            string oldIdName = "";
            int ActorId = 0;
            switch (table.ToLower())
            {
                case "patient":
                    oldIdName = "OldPatientActorID";
                    break;
                case "business":
                    oldIdName = "OldBusinessID";
                    break;

                case "employee":
                    oldIdName = "OldEmployeeID";
                    break;

                case "booking":
                    oldIdName = "OldPatientActorID";
                    newIDName = "Actor_ID";
                    break;

                case "actorgroup":
                    oldIdName = "OldActorGroupID";
                    newIDName = "ActorGroupID";
                    break;
                default:
                    oldIdName = "OldPatientActorID";
                    break;
            }

            for (int i = 0; i < ds.Tables[table].Rows.Count; i++)
            {
                ActorId = (int)ds.Tables[table].Rows[i][oldIdName];
                if (ActorId == OldActorID)
                {
                    return int.Parse(ds.Tables[table].Rows[i][newIDName].ToString());
                }
            }
            return 0;
        }
        /// <summary>
        /// Booking version of findNewActorID: finds the row whose OldBookingID equals OldID and
        /// returns its BookingID, or 0; only the name booking sets the column names.
        /// </summary>
        private int findNewID(ref DataSet ds, string table, int OldID)
        {
            string oldIDName = "";
            string newIDName = "";
            if (table.ToLower() == "booking")
            {
                oldIDName = "OldBookingID";
                newIDName = "BookingID";
            }

            for (int i = 0; i < ds.Tables[table].Rows.Count; i++)
            {
                if ((int)ds.Tables[table].Rows[i][oldIDName] == OldID)
                {
                    return int.Parse(ds.Tables[table].Rows[i][newIDName].ToString());
                }
            }
            return 0;
        }
        /// <summary>
        /// Prefixes every non-null Tekst with "[i] ", so "Filling" becomes "[i] Filling"; a second
        /// call would add the prefix again.
        /// </summary>
        private void updateJournalTableText(ref DataSet ds)
        {
            if (!ds.Tables.Contains("Journal")) { return; }

            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++)
            {
                if (ds.Tables["Journal"].Rows[i]["Tekst"] != DBNull.Value)
                {
                    ds.Tables["Journal"].Rows[i]["Tekst"] = "[i] " + ds.Tables["Journal"].Rows[i]["Tekst"].ToString();
                    ds.Tables["Journal"].Rows[i].AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Marks ImageActor rows of imported patients as Added; AcceptChanges first gives SetAdded
        /// the Unchanged state it requires.
        /// </summary>
        private void setImageActorRowState(ref DataSet ds)
        {
            for (int i = 0; i < ds.Tables["ImageActor"].Rows.Count; i++)
            {
                if (patientWasImported(ref ds, (int)ds.Tables["ImageActor"].Rows[i]["ActorID"]))
                {
                    ds.Tables["ImageActor"].Rows[i].AcceptChanges();
                    ds.Tables["ImageActor"].Rows[i].SetAdded();
                }
            }
        }
        /// <summary>
        /// Marks every ActorGroup row Added, after AcceptChanges puts it in the Unchanged state
        /// SetAdded needs; the table is optional.
        /// </summary>
        private void setActorGroupRowState(ref DataSet ds)
        {
            if (!ds.Tables.Contains("ActorGroup")) { return; }

            for (int i = 0; i < ds.Tables["ActorGroup"].Rows.Count; i++)
            {
                ds.Tables["ActorGroup"].Rows[i].AcceptChanges();
                ds.Tables["ActorGroup"].Rows[i].SetAdded();
            }
        }
        /// <summary>
        /// Marks lnkActorGroup rows of imported patients Added; the table is optional.
        /// </summary>
        private void setlnkActorGroupRowState(ref DataSet ds)
        {
            if (!ds.Tables.Contains("lnkActorGroup")) { return; }
            for (int i = 0; i < ds.Tables["lnkActorGroup"].Rows.Count; i++)
            {
                if (patientWasImported(ref ds, (int)ds.Tables["lnkActorGroup"].Rows[i]["Actor_ID"]))
                {
                    ds.Tables["lnkActorGroup"].Rows[i].AcceptChanges();
                    ds.Tables["lnkActorGroup"].Rows[i].SetAdded();
                }
            }
        }
        /// <summary>
        /// Returns the Imported flag of the first Patient row with this ActorID, and false when the
        /// Imported column is missing or no row matches.
        /// </summary>
        private bool patientWasImported(ref DataSet ds, int ActorID)
        {
            if (!ds.Tables["Patient"].Columns.Contains("Imported"))
            {
                return false;
            }
            for (int i = 0; i < ds.Tables["Patient"].Rows.Count; i++)
            {
                if (OPUS.General.Functions.NotDBNullInt(ds.Tables["Patient"].Rows[i]["ActorID"]) == ActorID)
                {
                    return OPUS.General.Functions.NotDBNullBool(ds.Tables["Patient"].Rows[i]["Imported"]);
                }
            }
            return false;
        }
        /// <summary>
        /// Same check against Booking by BookingID.
        /// </summary>
        private bool bookingWasImported(ref DataSet ds, int bookingID)
        {
            if (!ds.Tables["Booking"].Columns.Contains("Imported"))
            {
                return false;
            }
            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                if (OPUS.General.Functions.NotDBNullInt(ds.Tables["Booking"].Rows[i]["BookingID"]) == bookingID)
                {
                    return OPUS.General.Functions.NotDBNullBool(ds.Tables["Booking"].Rows[i]["Imported"]);
                }
            }
            return false;
        }
        /// <summary>
        /// Same check against Recall by RecallGUID; the cast requires RecallGUID to hold a Guid.
        /// </summary>
        private bool recallRowWasImported(ref DataSet ds, Guid RecallGUID)
        {
            if (!ds.Tables["Recall"].Columns.Contains("Imported"))
            {
                return false;
            }
            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                if ((Guid)ds.Tables["Recall"].Rows[i]["RecallGUID"] == RecallGUID)
                {
                    return OPUS.General.Functions.NotDBNullBool(ds.Tables["Recall"].Rows[i]["Imported"]);
                }
            }
            return false;
        }

        /// <summary>
        /// Accepts pending changes on PatientImport and returns 0; no rows are saved here.
        /// </summary>
        private int importPatientTable(ref DataSet ds, bool addImportColumn)
        {
            int missingCount = 0;
            ds.Tables["PatientImport"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Saves each Added Business row on its own: the row is copied by column name into a
        /// one-row clone, saved with UpdateBusinessToSource, copied back so ds sees the values the
        /// save left in the row, then the clone is emptied. Returns the number of rows saved.
        /// </summary>
        private int importBusinessTable(ref DataSet ds)
        {
            BusinessModifier objBusinessModifier = new BusinessModifier();
            objBusinessModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportBusiness = new DataSet();
            dsImportBusiness.Tables.Add(ds.Tables["Business"].Clone());
            for (int i = 0; i < ds.Tables["Business"].Rows.Count; i++)
            {
                if (ds.Tables["Business"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportBusiness.Tables["Business"].NewRow();
                    copyDataRow(ds.Tables["Business"].Rows[i], row);
                    dsImportBusiness.Tables["Business"].Rows.Add(row);
                    objBusinessModifier.UpdateBusinessToSource(dsImportBusiness, false);
                    // Copying the whole row back lets updateBusinessID read the values the save
                    // left in it.
                    copyDataRow(row, ds.Tables["Business"].Rows[i]);
                    dsImportBusiness.Tables["Business"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["Business"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Employee counterpart of importBusinessTable; values move by ItemArray, which lines up
        /// because the clone has the same columns, and only ActorID is copied back.
        /// </summary>
        private int importEmployeeTable(ref DataSet ds)
        {
            EmployeeModifier objEmployeeModifier = new EmployeeModifier();
            objEmployeeModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportEmployee = new DataSet();
            dsImportEmployee.Tables.Add(ds.Tables["Employee"].Clone());
            for (int i = 0; i < ds.Tables["Employee"].Rows.Count; i++)
            {
                if (ds.Tables["Employee"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportEmployee.Tables["Employee"].NewRow();
                    row.ItemArray = ds.Tables["Employee"].Rows[i].ItemArray;
                    dsImportEmployee.Tables["Employee"].Rows.Add(row);
                    objEmployeeModifier.updateSimpleEmployeeToSource(dsImportEmployee);
                    ds.Tables["Employee"].Rows[i]["ActorID"] = row["ActorID"];
                    dsImportEmployee.Tables["Employee"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["Employee"].AcceptChanges();
            return missingCount;
        }
        private void importEndoTable(ref DataSet ds)
        {
            
        }
        /// <summary>
        /// Hands the whole dataset to RecordModifier.InsertToothRelatedRecord.
        /// </summary>
        private void importJournalTable(ref DataSet ds)
        {
            OPUS.DataAccess.Dental.RecordModifier recordModifier = new OPUS.DataAccess.Dental.RecordModifier();
            recordModifier.LoginInfo = _loginInfo;

            recordModifier.InsertToothRelatedRecord(ds);
        }
        /// <summary>
        /// Saves each Added Recall row through a one-row clone and copies the saved RecallGUID
        /// back, flagging the row Imported. The Imported column is added before Clone so the
        /// clone's columns line up with ItemArray.
        /// </summary>
        private int importRecallTable(ref DataSet ds)
        {
            RecallModifier recallModifier = new RecallModifier();
            recallModifier.LoginInfo = _loginInfo;


            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportRecall = new DataSet();

            if (!ds.Tables["Recall"].Columns.Contains("Imported"))
            {
                DataColumn column = new DataColumn("Imported", typeof(bool));
                ds.Tables["Recall"].Columns.Add(column);
            }
            dsImportRecall.Tables.Add(ds.Tables["Recall"].Clone());
            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                if (ds.Tables["Recall"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportRecall.Tables["Recall"].NewRow();
                    row.ItemArray = ds.Tables["Recall"].Rows[i].ItemArray;
                    dsImportRecall.Tables["Recall"].Rows.Add(row);
                    recallModifier.UpdateRecallToSource(dsImportRecall);
                    ds.Tables["Recall"].Rows[i]["RecallGUID"] = row["RecallGUID"];
                    ds.Tables["Recall"].Rows[i]["Imported"] = true;
                    dsImportRecall.Tables["Recall"].Rows.Clear();
                    missingCount++;
                }
            }

            ds.Tables["Recall"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Same as importRecallTable for Booking: rows are saved one at a time, BookingID is copied
        /// back and Imported is set, which bookingWasImported and addPeriodExistInfo read.
        /// </summary>
        private int importBookingTable(ref DataSet ds)
        {
            BookingModifier bookingModifier = new BookingModifier();
            bookingModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportBooking = new DataSet();

            if (!ds.Tables["Booking"].Columns.Contains("Imported"))
            {
                DataColumn column = new DataColumn("Imported", typeof(bool));
                ds.Tables["Booking"].Columns.Add(column);
            }
            dsImportBooking.Tables.Add(ds.Tables["Booking"].Clone());
            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                if (ds.Tables["Booking"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportBooking.Tables["Booking"].NewRow();
                    row.ItemArray = ds.Tables["Booking"].Rows[i].ItemArray;
                    dsImportBooking.Tables["Booking"].Rows.Add(row);
                    bookingModifier.UpdateBookingToSource(dsImportBooking);
                    ds.Tables["Booking"].Rows[i]["BookingID"] = row["BookingID"];
                    ds.Tables["Booking"].Rows[i]["Imported"] = true;
                    dsImportBooking.Tables["Booking"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["Booking"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Saves Period rows through a one-row clone with PeriodModifier.UpdatePeriodToSource,
        /// copying PeriodID back and setting Imported.
        /// </summary>
        private int importPeriodTable(ref DataSet ds)
        {
            PeriodModifier periodModifier = new PeriodModifier();
            periodModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportPeriod = new DataSet();

            if (!ds.Tables["Period"].Columns.Contains("Imported"))
            {
                DataColumn column = new DataColumn("Imported", typeof(bool));
                ds.Tables["Period"].Columns.Add(column);
            }
            dsImportPeriod.Tables.Add(ds.Tables["Period"].Clone());
            for (int i = 0; i < ds.Tables["Period"].Rows.Count; i++)
            {
                if (ds.Tables["Booking"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportPeriod.Tables["Period"].NewRow();
                    row.ItemArray = ds.Tables["Period"].Rows[i].ItemArray;
                    dsImportPeriod.Tables["Period"].Rows.Add(row);
                    periodModifier.UpdatePeriodToSource(dsImportPeriod);
                    ds.Tables["Period"].Rows[i]["PeriodID"] = row["PeriodID"];
                    ds.Tables["Period"].Rows[i]["Imported"] = true;
                    dsImportPeriod.Tables["Period"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["Period"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Passes the whole dataset to RecallModifier.UpdateRecallSettingToSource.
        /// </summary>
        private void importRecallSettingTable(ref DataSet ds)
        {
            OPUS.DataAccess.Scheduler.RecallModifier recallModifier = new OPUS.DataAccess.Scheduler.RecallModifier();
            recallModifier.LoginInfo = _loginInfo;

            recallModifier.UpdateRecallSettingToSource(ds);
        }
        private void importRecallTimeDesiresTable(ref DataSet ds)
        {
            OPUS.DataAccess.Scheduler.RecallModifier recallModifier = new OPUS.DataAccess.Scheduler.RecallModifier();
            recallModifier.LoginInfo = _loginInfo;

            recallModifier.UpdateRecallSettingToSource(ds);
        }
        /// <summary>
        /// Saves Added ActorGroup rows one at a time and copies the saved ActorGroupID back;
        /// returns 0 when the table is absent.
        /// </summary>
        private int importActorGroupTable(ref DataSet ds)
        {
            if (!ds.Tables.Contains("ActorGroup")) { return 0; }

            OPUS.DataAccess.Main.MainActorModifier objMainActorModifier = new OPUS.DataAccess.Main.MainActorModifier();
            objMainActorModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportAG = new DataSet();

            if (!ds.Tables["ActorGroup"].Columns.Contains("Imported"))
            {
                DataColumn column = new DataColumn("Imported", typeof(bool));
                ds.Tables["ActorGroup"].Columns.Add(column);
            }
            dsImportAG.Tables.Add(ds.Tables["ActorGroup"].Clone());
            for (int i = 0; i < ds.Tables["ActorGroup"].Rows.Count; i++)
            {
                if (ds.Tables["ActorGroup"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportAG.Tables["ActorGroup"].NewRow();
                    row.ItemArray = ds.Tables["ActorGroup"].Rows[i].ItemArray;
                    dsImportAG.Tables["ActorGroup"].Rows.Add(row);
                    objMainActorModifier.UpdateActorGroupTable(dsImportAG);
                    ds.Tables["ActorGroup"].Rows[i]["ActorGroupID"] = row["ActorGroupID"];
                    ds.Tables["ActorGroup"].Rows[i]["Imported"] = true;
                    dsImportAG.Tables["ActorGroup"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["ActorGroup"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Saves Added lnkActorGroup rows one at a time and flags them Imported; no ID is copied
        /// back.
        /// </summary>
        private int importlnkActorGroupTable(ref DataSet ds)
        {
            if (!ds.Tables.Contains("lnkActorGroup")) { return 0; }

            OPUS.DataAccess.Main.MainActorModifier objMainActorModifier = new OPUS.DataAccess.Main.MainActorModifier();
            objMainActorModifier.LoginInfo = _loginInfo;
            int missingCount = 0;
            DataRow row = null;
            DataSet dsImportAG = new DataSet();

            if (!ds.Tables["lnkActorGroup"].Columns.Contains("Imported"))
            {
                DataColumn column = new DataColumn("Imported", typeof(bool));
                ds.Tables["lnkActorGroup"].Columns.Add(column);
            }
            dsImportAG.Tables.Add(ds.Tables["lnkActorGroup"].Clone());
            for (int i = 0; i < ds.Tables["lnkActorGroup"].Rows.Count; i++)
            {
                if (ds.Tables["lnkActorGroup"].Rows[i].RowState == DataRowState.Added)
                {
                    row = dsImportAG.Tables["lnkActorGroup"].NewRow();
                    row.ItemArray = ds.Tables["lnkActorGroup"].Rows[i].ItemArray;
                    dsImportAG.Tables["lnkActorGroup"].Rows.Add(row);
                    objMainActorModifier.UpdatelnkActorGroup(dsImportAG);
                    ds.Tables["lnkActorGroup"].Rows[i]["Imported"] = true;
                    dsImportAG.Tables["lnkActorGroup"].Rows.Clear();
                    missingCount++;
                }
            }
            ds.Tables["lnkActorGroup"].AcceptChanges();
            return missingCount;
        }
        /// <summary>
        /// Copies values by column name from orgRow to emptyRow, skipping columns emptyRow's table
        /// lacks, so the two tables need not share a layout.
        /// </summary>
        private void copyDataRow(DataRow orgRow, DataRow emptyRow)
        {
            string columnName = "";
            for (int i = 0; i < orgRow.ItemArray.Length; i++)
            {
                columnName = orgRow.Table.Columns[i].ColumnName;
                if (emptyRow.Table.Columns.Contains(columnName))
                {
                    emptyRow[columnName] = orgRow[columnName];
                }
            }
        }
        /// <summary>
        /// Shows a modal error box with the optional description, the message and the inner
        /// exception; string concatenation turns a null InnerException into empty text. The import
        /// waits until the box is closed, then the calling step returns and the run continues.
        /// </summary>
        void HandleError(Exception ex, string description = "")
        {
            if (!string.IsNullOrWhiteSpace(description))
            {
                description =  description + ": \\n";
            }
            MessageBox.Show(description + ex.Message + "\\n\\nInner: "+ ex.InnerException, "Error in import", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
