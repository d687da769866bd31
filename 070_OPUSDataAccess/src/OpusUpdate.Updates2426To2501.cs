/*
 * Applies numbered database upgrade steps. Each public method carries an OpusDB attribute with its
 * step number and makes one batch of schema or data changes. Most steps add a column only when
 * ObjectExist reports it absent, so a rerun leaves the schema as it is. They then recreate the
 * views and stored procedures for those tables through DM.CreateView and DM.CreateSP. Other steps
 * write rows with MSSQLDM.ExecuteSQL, refresh predefined rows with UpdatePreDefValue, or pass work
 * to a Supply object set up with this update's login. The attribute number identifies a step, not
 * its position, since four methods follow the region out of numeric order.
 */
using System.Data.SqlClient;
using System.Text;
using OPUS.Main;
using System.Windows.Forms;


namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        #region OpusDB 71


        /// <summary>
        /// Marks the predefined HealthField entry for ExternalCaveDate through UpdatePreDefValue,
        /// adds the matching Health column if it is absent, then recreates the four Health insert
        /// and update procedures.
        /// </summary>
        [OpusDB(2426, OpusAppVer.Opus71, 2426, OPUS.Main.OpusBuild.General)]
        public void Update2426()
        {
            // 24-06-22: Legge til ny helsefelt

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.ExternalCaveDate, true);

            // Guarded by ObjectExist, so a second run of this step skips the column instead of
            // trying to add it again.
            if (!DM.ObjectExist(ObjectType.Column, "Health", "ExternalCaveDate"))
                DM.CreateField("Health", "ExternalCaveDate");

            // The procedures are recreated after the column step, so any definition that names
            // ExternalCaveDate finds the column already in place.
            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
            DM.CreateSP("InsertHealthProp");
            DM.CreateSP("UpdateHealthProp");
        }

        /// <summary>
        /// Empty body: the step number is declared, but running it changes nothing in the database.
        /// </summary>
        [OpusDB(2427, OpusAppVer.Opus71, 2427, OPUS.Main.OpusBuild.General)]
        public void Update2427()
        {
        }

        [OpusDB(2428, OpusAppVer.Opus71, 2428, OPUS.Main.OpusBuild.General)]
        public void Update2428()
        {
        }

        /// <summary>
        /// Adds four columns to Utskrifter, each behind its own existence check, so a database that
        /// already has some of them gains only the missing ones; no view or procedure is recreated
        /// in this step.
        /// </summary>
        [OpusDB(2429, OpusAppVer.Opus71, 2429, OPUS.Main.OpusBuild.General)]
        public void Update2429()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiReasonType"))
                DM.CreateField("Utskrifter", "FiReasonType");

            if (!DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiReasonOtherCause"))
                DM.CreateField("Utskrifter", "FiReasonOtherCause");

            if (!DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiAboutType"))
                DM.CreateField("Utskrifter", "FiAboutType");

            if (!DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiAboutProhibitionOfRenewal"))
                DM.CreateField("Utskrifter", "FiAboutProhibitionOfRenewal");
        }

        /// <summary>
        /// Remaps Treatment rows from an old Insurance_Guid to a new one with plain UPDATE
        /// statements. Rows already on the new id are untouched, and a rerun finds no rows left
        /// with the old id, so it changes nothing.
        /// </summary>
        [OpusDB(2430, OpusAppVer.Opus71, 2430, OPUS.Main.OpusBuild.General)]
        public void Update2430()
        {
            // 28-07-22: Retter opp etter trygdedataendring
            // Oppretter nye og sletter gamle 
            this.MSSQLDM.ExecuteSQL(
            "Update Treatment Set Insurance_Guid='{DDEFAAC3-FE7B-4466-9DC7-8D870BA0B931}' Where Insurance_Guid='{F08A2C87-1DDE-443C-BFCA-2A0A042FEEBB}'");
            // Oppdaterer satser 
            this.MSSQLDM.ExecuteSQL(
          "Update Treatment Set Insurance_Guid='{686631FF-D5D6-4A93-8F29-A929335E3E00}' Where Insurance_Guid='{725980B7-5A70-4128-9247-3B91930182AD}'");
            this.MSSQLDM.ExecuteSQL(
          "Update Treatment Set Insurance_Guid='{686631FF-D5D6-4A93-8F29-A929335E3E00}' Where Insurance_Guid='{725980B7-5A70-4128-9247-3B91930182AD}'");

        }

        [OpusDB(2431, OpusAppVer.Opus71, 2431, OPUS.Main.OpusBuild.General)]
        public void Update2431()
        {
        }

        [OpusDB(2432, OpusAppVer.Opus71, 2432, OPUS.Main.OpusBuild.General)]
        public void Update2432()
        {
        }

        /// <summary>
        /// Adds IndependentPractitioner to EmployeeActor, then rebuilds the two Employee views
        /// before the four Employee procedures.
        /// </summary>
        [OpusDB(2433, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General)]
        public void Update2433()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "IndependentPractitioner"))
                DM.CreateField("EmployeeActor", "IndependentPractitioner");


            // Views are rebuilt before procedures here, the same order used by every step in this
            // file that recreates both.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeByID");

        }

        [OpusDB(2434, OpusAppVer.Opus71, 2434, OPUS.Main.OpusBuild.General)]
        public void Update2434()
        {
        }

        /// <summary>
        /// Only recreates InsertRecord; no table change comes with it.
        /// </summary>
        [OpusDB(2435, OpusAppVer.Opus71, 2435, OPUS.Main.OpusBuild.General)]
        public void Update2435()
        {
            // 23-08-22
            DM.CreateSP("InsertRecord");
        }

        /// <summary>
        /// Changes ExportInvoiceStatus to a small integer through UpdateField, adds two more
        /// EconomySettingActor columns if absent, then rebuilds the Enterprise and Business views
        /// with their insert and update procedures.
        /// </summary>
        [OpusDB(2440, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General)]
        public void Update2440()
        {
            // 14-09-022: #11097L Setter til 2 for eksisterende databaser, da tilsvarer de synlig i Faktureringssjekken
            DM.UpdateField("EconomySettingActor", "ExportInvoiceStatus", FieldType.opSmallInt, true);

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoiceDate"))
                DM.CreateField("EconomySettingActor", "ExportInvoiceDate");

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "RollbackFeesForCredicare"))
                DM.CreateField("EconomySettingActor", "RollbackFeesForCredicare");


            // 15-09-22: Oppdatere Enterprise og Business
            DM.CreateView("Enterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            // The Business view and procedures are rebuilt again in Update2447, after CardType is
            // added to the same EconomySettingActor table.
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

        }

        /// <summary>
        /// The guarded column step must run before the UPDATE below, which writes DefaultURLNHN; on
        /// a database without that column the statement would have no target column.
        /// </summary>
        [OpusDB(2441, OpusAppVer.Opus71, 2441, OPUS.Main.OpusBuild.General)]
        public void Update2441()
        {
            // 04-10-22: #20022L Ny URL for eFaktura
            if (!DM.ObjectExist(ObjectType.Column, "ExternalService", "DefaultURLNHN"))
                DM.CreateField("ExternalService", "DefaultURLNHN");

            // Sets both service addresses on the single ExternalService row matched by its GUID;
            // if no row has that GUID, the UPDATE changes zero rows.
            this.MSSQLDM.ExecuteSQL(
                "UPDATE ExternalService SET DefaultURL = 'https://s1.credicare.no/CCInvoiceSecureSer/US.USDF.WebAPIService.USDFService.svc', DefaultURLNHN = 'https://privilix.credicare.no/USDFWebServiceV2/US.USDF.WebAPIService.USDFService.svc' WHERE ExternalServiceGUID = '712F6397-C247-48EA-9AC3-74E2DD4888E8'");
        }

        /// <summary>
        /// Builds one T-SQL batch and sends it in a single ExecuteSQL call, so the variables
        /// declared at its top stay in scope for every later statement in it.
        /// </summary>
        [OpusDB(2442, OpusAppVer.Opus71, 2442, OPUS.Main.OpusBuild.General)]
        public void Update2442()
        {
            // 25-10-022: Oppdaterer historikktabeller etter innstillingen Behandlingsbegrep (null = udefinert, 2 = Pasient, Alt annet => "Helsehjelp")

            StringBuilder SptUpdate1 = new StringBuilder();

            SptUpdate1.AppendLine("DECLARE @setting_id int ");
            SptUpdate1.AppendLine("DECLARE @SettingValue varchar(500) ");
            // Looks up the setting id by group 1000 and code 3; if no Setting row matches,
            // @setting_id stays NULL.
            SptUpdate1.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 3;");
            // Reads the value through the GetRegSetting procedure for OwnerID 0 and SettingType 1
            // and returns it in the OUTPUT parameter.
            SptUpdate1.AppendLine("EXEC GetRegSetting ");
            SptUpdate1.AppendLine("@OwnerID = 0, ");
            SptUpdate1.AppendLine("@SettingID = @setting_id, ");
            SptUpdate1.AppendLine("@SettingType = 1, ");
            SptUpdate1.AppendLine("@SettingValue = @SettingValue OUTPUT;");
            // Returns the value read as a one-row result set; the two updates below do not depend
            // on it.
            SptUpdate1.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");
            // The setting test sits inside each WHERE clause. With @SettingValue '2', every
            // HealthGroup 'E' row becomes 'E1'. With any other value, or NULL, the condition is
            // never true and zero rows change. NoPatientActor follows the same rule.
            SptUpdate1.AppendLine("UPDATE CustomerHistory SET HealthGroup = 'E1' WHERE HealthGroup = 'E' AND @SettingValue = 2;");
            SptUpdate1.AppendLine("UPDATE NoPatientActor SET HealthGroup = 'E1' WHERE HealthGroup = 'E' AND @SettingValue = 2;");
            this.MSSQLDM.ExecuteSQL(SptUpdate1.ToString());
        }

        /// <summary>
        /// Adds two lnkPatientGuardian columns, each guarded on its own; no view or procedure is
        /// rebuilt in this step.
        /// </summary>
        [OpusDB(2443, OpusAppVer.Opus71, 2443, OPUS.Main.OpusBuild.General)]
        public void Update2443()
        {
            // 27-10-22: Guardian Access out of sync
            if (!DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "GuardianAccess"))
                DM.CreateField("lnkPatientGuardian", "GuardianAccess");

            // 27-10-22: HasBeenSet for å hindre deleting av Foresatt1/Foresatt2
            if (!DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "HasBeenSet"))
                DM.CreateField("lnkPatientGuardian", "HasBeenSet");
        }

        /// <summary>
        /// For tables, ObjectExist takes the table name as both its second and third argument, as
        /// in every table check in this file.
        /// </summary>
        [OpusDB(2444, OpusAppVer.Opus71, 2444, OPUS.Main.OpusBuild.General)]
        public void Update2444()
        {

            /* 03-11-022: (#19868L) Flere prislister støttes og tar i bruk HelsePress mal for lnk mellom avtalegiro og prisliste-ID"s  */
            if (!DM.ObjectExist(ObjectType.Table, "ListOfPriceLists", "ListOfPriceLists"))
                DM.CreateTable("ListOfPriceLists");

            // Checked apart from the first table, so a database that already has one of the two
            // tables still gains the other.
            if (!DM.ObjectExist(ObjectType.Table, "lnkListOfPriceLists", "lnkListOfPriceLists"))
                DM.CreateTable("lnkListOfPriceLists");

        }

        /// <summary>
        /// Adds two access columns to CustomerHistory, then rebuilds the Guardian view and its
        /// procedures.
        /// </summary>
        [OpusDB(2445, OpusAppVer.Opus71, 2445, OPUS.Main.OpusBuild.General)]
        public void Update2445()
        {

            /* 10-11-2022: (#18345L) Access Flag på Foresatte1 / 2 (se også 024-44)  (addendum view / update / insert) */

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1HasAccess"))
                DM.CreateField("CustomerHistory", "Guardian1HasAccess");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2HasAccess"))
                DM.CreateField("CustomerHistory", "Guardian2HasAccess");

            // Rebuilt only after both access columns exist; Update2460 rebuilds the same view and
            // procedures after adding its guardian columns.
            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");

        }

        /// <summary>
        /// Only recreates SearchFreeWorkPeriodsBELSAVEL; Update2469 and Update2482 recreate the
        /// same procedure again.
        /// </summary>
        [OpusDB(2446, OpusAppVer.Opus71, 2446, OPUS.Main.OpusBuild.General)]
        public void Update2446()
        {
            // 12-11-2022: SearchFreeWorkPeriodsBELSAVEL
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Adds CardType, then rebuilds the Business view and procedures so they match the widened
        /// EconomySettingActor table.
        /// </summary>
        [OpusDB(2447, OpusAppVer.Opus71, 2447, OPUS.Main.OpusBuild.General)]
        public void Update2447()
        {

            /* 16-11-2022: (#20595L / 20596L) (addendum view / update / insert) */

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "CardType"))
                DM.CreateField("EconomySettingActor", "CardType");

            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

        }

        /// <summary>
        /// Adds RescheduledBy, then recreates only the BookingHistory insert procedure; no view or
        /// update procedure is rebuilt.
        /// </summary>
        [OpusDB(2453, OpusAppVer.Opus71, 2453, OPUS.Main.OpusBuild.General)]
        public void Update2453()
        {

            // 16-01-2023: (#19333L) / (#20525L)
            if (!DM.ObjectExist(ObjectType.Column, "BookingHistory", "RescheduledBy"))
                DM.CreateField("BookingHistory", "RescheduledBy");


            DM.CreateSP("InsertBookingHistory");

        }

        [OpusDB(2454, OpusAppVer.Opus71, 2454, OPUS.Main.OpusBuild.General)]
        public void Update2454()
        {

            /* 16-01-2023: (#19333L) / (#20476L) (addendum view / update / insert) */

            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "ChangeInWebLimit"))
                DM.CreateField("BookingModelObject", "ChangeInWebLimit");

            // Rebuilds the BookingModel view and procedures after ChangeInWebLimit is in place;
            // Update2468 rebuilds them again after removing a column from the same table.
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");

        }

        /// <summary>
        /// A single guarded column on TKassen, with nothing rebuilt.
        /// </summary>
        [OpusDB(2455, OpusAppVer.Opus71, 2455, OPUS.Main.OpusBuild.General)]
        public void Update2455()
        {

            // 07-02-2023: (#19887L) Support for Merknad in TKassen
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Merknad"))
                DM.CreateField("TKassen", "Merknad");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2456, OpusAppVer.Opus71, 2456, OPUS.Main.OpusBuild.General)]
        public void Update2456()
        {
        }

        /// <summary>
        /// Refreshes the predefined PermissionEntity entry 206, using the same UpdatePreDefValue
        /// call form as the HealthField and Setting refreshes.
        /// </summary>
        [OpusDB(2457, OpusAppVer.Opus71, 2457, OPUS.Main.OpusBuild.General)]
        public void Update2457()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 206, true);
        }

        /// <summary>
        /// Adds one lnkPatientGuardian column and two SMSSettings columns, each guarded, then
        /// rebuilds the Guardian view before its insert and update procedures.
        /// </summary>
        [OpusDB(2460, OpusAppVer.Opus71, 2460, OPUS.Main.OpusBuild.General)]
        public void Update2460()
        {
            // 06-02-23: Mottaksmelding til foresatte
            if (!DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "GuardianSMS"))
                DM.CreateField("lnkPatientGuardian", "GuardianSMS");

            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "SMSGuardian1"))
                DM.CreateField("SMSSettings", "SMSGuardian1");

            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "SMSGuardian2"))
                DM.CreateField("SMSSettings", "SMSGuardian2");

            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
        }

        /// <summary>
        /// Adds LogFolderPath if absent, then recreates the PayTerminalPhysical update and insert
        /// procedures.
        /// </summary>
        [OpusDB(2462, OpusAppVer.Opus71, 2462, OPUS.Main.OpusBuild.General)]
        public void Update2462()
        {
            // 16-02-23: PaymentreaderCheck
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "LogFolderPath"))
                DM.CreateField("PayTerminalPhysical", "LogFolderPath");

            DM.CreateSP("UpdatePayTerminalPhysical");
            DM.CreateSP("InsertPayTerminalPhysical");

        }



        /// <summary>
        /// Adds six Guardian2 columns to Announcement, each with its own existence check; no view
        /// or procedure is rebuilt here.
        /// </summary>
        [OpusDB(2465, OpusAppVer.Opus71, 2465, OPUS.Main.OpusBuild.General)]
        public void Update2465()
        {

            /* 15-03-23: (addendum view / update / insert)  */

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2Name"))
                DM.CreateField("Announcement", "Guardian2Name");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2PersonalNo"))
                DM.CreateField("Announcement", "Guardian2PersonalNo");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2Address"))
                DM.CreateField("Announcement", "Guardian2Address");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2City"))
                DM.CreateField("Announcement", "Guardian2City");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2PostalCode"))
                DM.CreateField("Announcement", "Guardian2PostalCode");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2Address2"))
                DM.CreateField("Announcement", "Guardian2Address2");
        }

        /// <summary>
        /// A single guarded column on CAT.
        /// </summary>
        [OpusDB(2466, OpusAppVer.Opus71, 2466, OPUS.Main.OpusBuild.General)]
        public void Update2466()
        {

            /* 31-03-23: (20815) #Transaksjonsterminal/TerminalLog Nye felt  */

            if (!DM.ObjectExist(ObjectType.Column, "CAT", "TerminalType"))
                DM.CreateField("CAT", "TerminalType");

        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2467, OpusAppVer.Opus71, 2467, OPUS.Main.OpusBuild.General)]
        public void Update2467()
        {
        }

        /// <summary>
        /// Reverses the usual guard: the column is deleted only when ObjectExist reports it
        /// present, so a rerun on a database that no longer has it does nothing.
        /// </summary>
        [OpusDB(2468, OpusAppVer.Opus71, 2468, OPUS.Main.OpusBuild.General)]
        public void Update2468()
        {

            /* autotime - fjerne brukerinnstillingen AllowModelLessReschedule (virker ikke føl ingen lenger bruker modell) */

            if (DM.ObjectExist(ObjectType.Column, "BookingModelObject", "AllowModelLessReschedule"))
                DM.DeleteField("BookingModelObject", "AllowModelLessReschedule");

            // Rebuilt after the delete, so the recreated view and procedures are built against the
            // table without AllowModelLessReschedule.
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");

            // autotime.30681 20-04-23 Ny felt for å kunne unnta preblock fra generell reschedule tiden
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "AllowAllReschedule"))
                DM.CreateField("PreblockModel", "AllowAllReschedule");

            // AllowAllReschedule goes on both PreblockModel and Preblock, each checked on its own,
            // before the four preblock procedures are recreated.
            if (!DM.ObjectExist(ObjectType.Column, "Preblock", "AllowAllReschedule"))
                DM.CreateField("Preblock", "AllowAllReschedule");

            DM.CreateSP("InsertPreblockModel");
            DM.CreateSP("UpdatePreblockModel");
            DM.CreateSP("InsertPreblock");
            DM.CreateSP("UpdatePreblock");
        }

        [OpusDB(2469, OpusAppVer.Opus71, 2469, OPUS.Main.OpusBuild.General)]
        public void Update2469()
        {
            // 27-04-2023: autotime.30682 SearchFreeWorkPeriodsBELSAVEL utbedring
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2470, OpusAppVer.Opus71, 2470, OPUS.Main.OpusBuild.General)]
        public void Update2470()
        {
        }

        /// <summary>
        /// Recreates GetRegSetting, the procedure that the batch in Update2442 calls.
        /// </summary>
        [OpusDB(2471, OpusAppVer.Opus71, 2471, OPUS.Main.OpusBuild.General)]
        public void Update2471()
        {
            // 20-04-2023: BELSAVEL2 - Regskjema - GetRegSetting try catch
            DM.CreateSP("GetRegSetting");
        }

        /// <summary>
        /// Creates lnkInsuranceProviderPatient and adds AcceptsSMSSalesOffers, then rebuilds the
        /// Patient view and the PatientNo update and insert procedures.
        /// </summary>
        [OpusDB(2475, OpusAppVer.Opus71, 2475, OPUS.Main.OpusBuild.General)]
        public void Update2475()
        {

            if (!DM.ObjectExist(ObjectType.Table, "lnkInsuranceProviderPatient", "lnkInsuranceProviderPatient"))
                DM.CreateTable("lnkInsuranceProviderPatient");

            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "AcceptsSMSSalesOffers"))
                DM.CreateField("NoPatientActor", "AcceptsSMSSalesOffers");

            DM.CreateView("Patient");

            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2476, OpusAppVer.Opus71, 2476, OPUS.Main.OpusBuild.General)]
        public void Update2476()
        {
        }

        /// <summary>
        /// Adds four AnnouncementArea columns. The age pair and the LastNameStartsWith pair are
        /// each added on their own, so a database that has some of them still ends with all four.
        /// </summary>
        [OpusDB(2477, OpusAppVer.Opus71, 2477, OPUS.Main.OpusBuild.General)]
        public void Update2477()
        {

            // 15-05-23: Annonseområde - spesifikke egenskaper som støttes av PRIVILIX

            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "FromAge"))
                DM.CreateField("AnnouncementArea", "FromAge");

            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "ToAge"))
                DM.CreateField("AnnouncementArea", "ToAge");

            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "LastNameStartsWithFrom"))
                DM.CreateField("AnnouncementArea", "LastNameStartsWithFrom");

            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "LastNameStartsWithTo"))
                DM.CreateField("AnnouncementArea", "LastNameStartsWithTo");
        }

        /// <summary>
        /// Follows the same order as Update2475: a guarded column on NoPatientActor, then the
        /// Patient view, then both PatientNo procedures.
        /// </summary>
        [OpusDB(2478, OpusAppVer.Opus71, 2478, OPUS.Main.OpusBuild.General)]
        public void Update2478()
        {

            /* 15-05-23 / 18-07-23: #21775L Access flagg for PRIVILIX-import av pasienter
               24-07-23: #23060L Endrer PRIVILIXWeb									          */

            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "PRIVILIXImport"))
                DM.CreateField("NoPatientActor", "PRIVILIXImport");

            DM.CreateView("Patient");

            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }

        /// <summary>
        /// Guarded table creation for PRIVILIXService, the table that Update2487 adds
        /// LastImportedDate to.
        /// </summary>
        [OpusDB(2479, OpusAppVer.Opus71, 2479, OPUS.Main.OpusBuild.General)]
        public void Update2479()
        {

            /* 15-05-23: #21775L Tabellstruktur for å holde styr på når PRIVILIXService sist ble hentet (begrense spammeri)  */

            if (!DM.ObjectExist(ObjectType.Table, "PRIVILIXService", "PRIVILIXService"))
                DM.CreateTable("PRIVILIXService");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2481, OpusAppVer.Opus71, 2481, OPUS.Main.OpusBuild.General)]
        public void Update2481()
        {
        }

        /// <summary>
        /// The third step in this file that recreates SearchFreeWorkPeriodsBELSAVEL.
        /// </summary>
        [OpusDB(2482, OpusAppVer.Opus71, 2482, OPUS.Main.OpusBuild.General)]
        public void Update2482()
        {

            // 07-06-2023: autotime.31134 Fjerne validering mellom block og økt ved frigi
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }


        /// <summary>
        /// Creates two archive tables, each guarded on its own; JournalEArchiveFi later gains
        /// TreatmentPlanStatus in Update2501.
        /// </summary>
        [OpusDB(2484, OpusAppVer.Opus71, 2484, OPUS.Main.OpusBuild.General)]
        public void Update2484()
        {

            /* 30-06-23: #24679L Støtte for eArkiv i dagbok */

            if (!DM.ObjectExist(ObjectType.Table, "HealthEArchiveFi", "HealthEArchiveFi"))
                DM.CreateTable("HealthEArchiveFi");

            if (!DM.ObjectExist(ObjectType.Table, "JournalEArchiveFi", "JournalEArchiveFi"))
                DM.CreateTable("JournalEArchiveFi");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2485, OpusAppVer.Opus71, 2485, OPUS.Main.OpusBuild.General)]
        public void Update2485()
        {
        }

        /// <summary>
        /// Replaces non-numeric values with a default for two RegSetting ids: 48 for Setting_ID 294
        /// and 30 for 296. ISNUMERIC returns 0 for NULL too, so a NULL value also gets the default.
        /// A value such as '24' is left alone, while 'abc' becomes 48 or 30.
        /// </summary>
        [OpusDB(2486, OpusAppVer.Opus71, 2486, OPUS.Main.OpusBuild.General)]
        public void Update2486()
        {
            // 07-07-23: #24893L Faktureringsfeil 2203/2204 

            this.MSSQLDM.ExecuteSQL("UPDATE RegSetting SET SettingValue = 48 WHERE ISNUMERIC(SettingValue) = 0 AND Setting_ID = 294");
            this.MSSQLDM.ExecuteSQL("UPDATE RegSetting SET SettingValue = 30 WHERE ISNUMERIC(SettingValue) = 0 AND Setting_ID = 296");
        }

        [OpusDB(2487, OpusAppVer.Opus71, 2487, OPUS.Main.OpusBuild.General)]
        public void Update2487()
        {

            /* 17-07-23: (#23060L) Når sist PRIVILIXWeb ble kalt (Felles for annonseområder og PriviLixWeb) */


            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "LastImportedDate"))
                DM.CreateField("PRIVILIXService", "LastImportedDate");

            // LastImportedDate is added both to PRIVILIXService and to AnnouncementArea, each guarded
            // separately.
            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "LastImportedDate"))
                DM.CreateField("AnnouncementArea", "LastImportedDate");

        }

        /// <summary>
        /// Refreshes the predefined Setting entries 401 and 402 with UpdatePreDefValue.
        /// </summary>
        [OpusDB(2488, OpusAppVer.Opus71, 2488, OPUS.Main.OpusBuild.General)]
        public void Update2488()
        {
            

            /* 10-08-23: (#25422L) Støtte for nye regskjema (spm01 og ej spm01)*/

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 401, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 402, true);
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2489, OpusAppVer.Opus71, 2489, OPUS.Main.OpusBuild.General)]
        public void Update2489()
        {
        }

        /// <summary>
        /// Recreates only InsertPatientNo; neither the Patient view nor UpdatePatientNo is touched
        /// in this step.
        /// </summary>
        [OpusDB(2490, OpusAppVer.Opus71, 2490, OPUS.Main.OpusBuild.General)]
        public void Update2490()
        {
            /* 28-08-23: (#25992L) Ny dbg - kunne ikke gjennomføre PRIVILIX-import av en annotkontakt */

            DM.CreateSP("InsertPatientNo");
        }


        /// <summary>
        /// Clears DefaultValue for both setting ids in one statement; rows outside the IN list are
        /// untouched, and a rerun writes the same NULL again.
        /// </summary>
        [OpusDB(2492, OpusAppVer.Opus71, 2492, OPUS.Main.OpusBuild.General)]
        public void Update2492()
        {
            /* 25-09-23: (#26441L) Setter standardverdien til NULL for settingid 162 og 163, for å kunne skjule de i innstillingene */

            this.MSSQLDM.ExecuteSQL("UPDATE Setting SET DefaultValue = NULL WHERE SettingId IN (162, 163)");
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2493, OpusAppVer.Opus71, 2493, OPUS.Main.OpusBuild.General)]
        public void Update2493()
        {
        }

        /// <summary>
        /// Empty step; it makes no change.
        /// </summary>
        [OpusDB(2500, OpusAppVer.Opus71, 2500, OPUS.Main.OpusBuild.General)]
        public void Update2500()
        {
        }

        /// <summary>
        /// Adds TreatmentPlanStatus to JournalEArchiveFi, the table that Update2484 creates.
        /// </summary>
        [OpusDB(2501, OpusAppVer.Opus71, 2501, OPUS.Main.OpusBuild.General)]
        public void Update2501()
        {

            // Merk 2.99.41: 14-09-2023: #27551L Felt for å holde styr på behandlingsplanstatus 

            if (!DM.ObjectExist(ObjectType.Column, "JournalEArchiveFi", "TreatmentPlanStatus"))
                DM.CreateField("JournalEArchiveFi", "TreatmentPlanStatus");


        }
        #endregion

        /// <summary>
        /// Declared after the region, out of numeric order. It refreshes the social insurance
        /// office data through Supply, then remaps a long run of Treatment Insurance_Guid values.
        /// Each UPDATE moves only rows still holding its old GUID; rows on the new GUID or on any
        /// unlisted GUID stay as they are.
        /// </summary>
        [OpusDB(2491, OpusAppVer.Opus71, 2491, OPUS.Main.OpusBuild.General)]
        public void Update2491()
        {

            /* Ver. 2.91: 29-08-23: (#26066L) Trygdekoder og tariff 2024  */


            // Oppdatere legekontortabellen
            {
                // The braces confine this Supply instance to the office refresh; it is built with
                // the database culture taken from MSSQLDM.LoginInfo.
                Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);

                // LoginInfo is assigned before the call, so the refresh uses the same login as
                // this update.
                S.LoginInfo = MSSQLDM.LoginInfo;
                S.SpecialFunctionUpdateSocialInsuranceOffices();
            }


            // Utbedrer rettet feil i avr06162401

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{C71F3680-56B5-4D5A-8BD1-6DB8609BF4A0}' Where Insurance_Guid='{02254FFE-2BF8-4940-8466-64E04DAFFDFD}'");

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{DCDFA59A-670B-450D-B32B-AF25D06FFD31}' Where Insurance_Guid='{9E7E8165-912E-4076-AC54-3495EB9E31F5}'");

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{515F324C-AD72-432F-AED1-5A676E4D9E1B}' Where Insurance_Guid='{10E3A89E-1539-4FF4-9715-EFC840275329}'");

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{D0FAC1F1-2BD5-44ED-ACA7-C86899CC3833}' Where Insurance_Guid='{77E359BA-698B-4D92-9342-B87A2D41E8F4}'");


            // Ver. 2.54 (AVR27100021) Oppdaterer trygdekoder
            this.MSSQLDM.ExecuteSQL(
                    "Update Treatment Set Insurance_Guid='{153F50D7-A347-41F5-BB4C-00458B737D2B}' Where Insurance_Guid='{CF5AD4BC-1B09-43AC-A745-49DBB12C231F}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{52ADCD33-693C-4E2C-92E0-3FAD73C03846}' Where Insurance_Guid='{047477B9-C0D4-4436-813B-4174E6020BA8}'");


            // Ver. 2.54 (AVR27100019) Oppdatere trygdekoder for ikke registrerbare + den bytta ut i avd02072301 	
            this.MSSQLDM.ExecuteSQL(
                    "Update Treatment Set Insurance_Guid='{168F0EDA-3FE4-4DFE-BFC0-88535E28B048}' Where Insurance_Guid='{4A45F4ED-3BFF-4175-B6DF-53B6AC2F1CA3}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{494E28FD-DB9E-4991-963D-E3B24A708ECD}' Where Insurance_Guid='{DDF4CFC5-3C00-464C-B53A-6C4F281B058F}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{27883DB3-8C03-497E-93D9-02975B7CF8E7}' Where Insurance_Guid='{5BA751D6-C0EB-45F7-A833-CF8F377BD618}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{64652972-9EB3-40F5-A82F-0D9C2DCFFC73}' Where Insurance_Guid='{408F561D-A4F8-4C70-AFFD-737391EBB7D2}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{875E359C-454B-4936-99BD-50C3A0857A3E}' Where Insurance_Guid='{86F38A1A-E4F8-4DCB-9CC8-62F19AAF98A6}'");


            // Ver. 2.58
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{04E65F1C-D4BA-4937-BD29-D19C93023EEC}' Where Insurance_Guid='{D47299A1-3560-4A47-BD00-2175FADEAC75}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{23B2A92E-DEF2-4128-9654-77F63D071253}' Where Insurance_Guid='{C5B23E73-2C95-4869-B6F7-276F21A88415}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{23E8AA48-3132-4E0F-9D15-4E014CC7EFC1}' Where Insurance_Guid='{6F9F2206-B57E-4781-99B8-B5C517748871}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{91924E65-C161-4512-8A52-4C498D834425}' Where Insurance_Guid='{123CD2B1-406E-4C8D-865D-BBC78961A510}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{64FBAC95-7FDA-4F98-BE6F-0ABAA79B83B0}' Where Insurance_Guid='{7448CE38-A6E6-4C7F-8A28-7EEF92A31A7C}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{77BA8593-E728-43E0-AA23-6138B4043D91}' Where Insurance_Guid='{EC2C2AC8-63AC-4C97-B7AD-FB63313AA646}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F}' Where Insurance_Guid='{DAB8F333-E5B0-4D9C-A578-CE749074DF8E}'");

            //Ginekologi Forkynt / Behandlingsassistent Ginekologi Forkynt ::::: 2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F}' Where Insurance_Guid='{DAB8F333-E5B0-4D9C-A578-CE749074DF8E}'");

            //Ginekologi Forkyntt telefon ::::::::::: 53E7F031-FF1B-4B92-B64F-B8E9FFB460CC

            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{53E7F031-FF1B-4B92-B64F-B8E9FFB460CC}' Where Insurance_Guid='{0D38491F-317F-4445-A79D-9B3A36A5D9B8}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{53E7F031-FF1B-4B92-B64F-B8E9FFB460CC}' Where Insurance_Guid='{0D38491F-317F-4445-A79D-9B3A36A5D9B8}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{FCF59DD2-001C-478A-BD90-E1908BFCC38D}' Where Insurance_Guid='{E2D0D84F-6784-4ADD-A6B6-B67B0530E568}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{0A5247ED-125C-4157-9040-F20BFF1E2038}' Where Insurance_Guid='{3C525735-0B12-4E09-B116-2C30A64FC3E3}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{572A5C9E-F9C0-4F44-845B-4E40EABB67EE}' Where Insurance_Guid='{ED55DD3C-BEFE-48EF-BA6C-4AC1BA153457}'");

            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{27800B2A-B4E0-4AD1-B307-E8AE7A789DC2}' Where Insurance_Guid='{EF95B39B-7A27-4BBF-AEDF-7D177F3D8F9A}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{A7E4C5E8-AED5-4830-BD67-A2706E24B469}' Where Insurance_Guid='{FBC90431-1D2F-4517-8F00-991FECE13F02}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{45A4C499-BF20-4EC9-8709-7565D981BA97}' Where Insurance_Guid='{642D48F1-E073-4649-A585-7DC7B878EC29}'");
        }

        /// <summary>
        /// Creates ICD10Diagnosis before the two Supply routines run, so the table exists when they
        /// start; the ICD10 refresh runs before the diagnosis refresh.
        /// </summary>
        [OpusDB(2483, OpusAppVer.Opus71, 2483, OPUS.Main.OpusBuild.General)]
        public void Update2483()
        {


            /* 16-06-23: #24257-2L Dagbok støttelse for ICD10-diagnosekoder + Hurtighenvisninger + Bonusmerkte kurvikoder */

            if (!DM.ObjectExist(ObjectType.Table, "ICD10Diagnosis", "ICD10Diagnosis"))
                DM.CreateTable("ICD10Diagnosis");


            // Utfør spesialfunksjon Oppdatere ICD10 oppslag
            Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);
            // The login is set on the Supply instance before either special function is called, as
            // in Update2491 and Update2464.
            S.LoginInfo = this.MSSQLDM.LoginInfo;

            S.SpecialFunctionUpdateICD10();
            S.SpecialFunctionUpdateICD10Diagnosis();

        }

        /// <summary>
        /// Runs three Supply refreshes in a fixed order under this update's login; the social
        /// insurance refresh is limited to the TreatmentCodes option.
        /// </summary>
        [OpusDB(2464, OpusAppVer.Opus71, 2464, OPUS.Main.OpusBuild.General)]
        public void Update2464()
        {

            /* 09-03-023: (#21045L/21200L) Oppdatering av prislister --3 (Endring: Spesialtest Lueprober + Sjekk for NoBeh) */

            Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);
            S.LoginInfo = this.MSSQLDM.LoginInfo;

            // The option argument selects which part of the social insurance data is refreshed;
            // the office and NoBeh form refreshes follow as separate calls.
            S.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.TreatmentCodes);
            S.SpecialFunctionUpdateSocialInsuranceOffices();
            S.SpecialFunctionUpdateNoBehForm();
        }

        /// <summary>
        /// Refreshes nine predefined Setting entries, each named by a Setting enum value cast to
        /// int; the true argument matches every other UpdatePreDefValue call in this file.
        /// </summary>
        [OpusDB(2463, OpusAppVer.Opus71, 2463, OPUS.Main.OpusBuild.General)]
        public void Update2463()
        {
            // 16-12-22: Regskjema
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptPatientEnabled, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptPatientMatchType, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptWarningEnabled, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptApproved, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptApprovedColor, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotApproved, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotApprovedDiffPatient, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotFound, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotFoundColor, true);
        }
    }
}
