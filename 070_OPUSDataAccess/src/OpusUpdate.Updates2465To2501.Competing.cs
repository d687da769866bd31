// earlier copies of the steps 2465-2501: the later copies build in OpusUpdate.Updates2426To2501
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Business;
using System.Text;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(2465, OpusAppVer.Opus71, 2465)]
        public void Update2465()
        {
            // Each Guardian2 column is created only when ObjectExist reports it missing, so
            // running this step on a database that already has some of these columns adds just the
            // rest and leaves the existing ones as they are.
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
        [OpusDB(2466, OpusAppVer.Opus71, 2466)]
        public void Update2466()
        {
            // The TerminalType column on CAT is added only when absent, so repeating the step
            // changes nothing once the column exists.
            if (!DM.ObjectExist(ObjectType.Column, "CAT", "TerminalType"))
                DM.CreateField("CAT", "TerminalType");
        }
        /// <summary>
        /// The body is empty, so this step makes no schema or data change.
        /// </summary>
        [OpusDB(2467, OpusAppVer.Opus71, 2467)]
        public void Update2467()
        {
        }
        [OpusDB(2468, OpusAppVer.Opus71, 2468)]
        public void Update2468()
        {
            // The AllowModelLessReschedule column is dropped only if present, and this happens
            // before the BookingModel view and its insert and update procedures are recreated, so
            // they are built after the column is gone.
            if (DM.ObjectExist(ObjectType.Column, "BookingModelObject", "AllowModelLessReschedule"))
                DM.DeleteField("BookingModelObject", "AllowModelLessReschedule");

            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");

            // AllowAllReschedule is added to both PreblockModel and Preblock before the four
            // procedures below are recreated, so those procedures are built once both tables carry
            // the column.
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "AllowAllReschedule"))
                DM.CreateField("PreblockModel", "AllowAllReschedule");

            if (!DM.ObjectExist(ObjectType.Column, "Preblock", "AllowAllReschedule"))
                DM.CreateField("Preblock", "AllowAllReschedule");

            DM.CreateSP("InsertPreblockModel");
            DM.CreateSP("UpdatePreblockModel");
            DM.CreateSP("InsertPreblock");
            DM.CreateSP("UpdatePreblock");
        }
        [OpusDB(2469, OpusAppVer.Opus71, 2469)]
        public void Update2469()
        {
            // The procedure is recreated from its stored definition; step 2482 recreates the same
            // procedure again.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }
        [OpusDB(2470, OpusAppVer.Opus71, 2470)]
        public void Update2470()
        {
        }
        /// <summary>
        /// Only the GetRegSetting procedure is recreated here; no table or data is touched.
        /// </summary>
        [OpusDB(2471, OpusAppVer.Opus71, 2471)]
        public void Update2471()
        {
            DM.CreateSP("GetRegSetting");
        }
        /// <summary>
        /// Steps 2475 through 2479 all have empty bodies and change nothing in the database.
        /// </summary>
        [OpusDB(2475, OpusAppVer.Opus71, 2475)]
        public void Update2475()
        {
        }
        [OpusDB(2476, OpusAppVer.Opus71, 2476, OPUS.Main.OpusBuild.General)]
        public void Update2476()
        {
        }
        [OpusDB(2477, OpusAppVer.Opus71, 2477, OPUS.Main.OpusBuild.General)]
        public void Update2477()
        {

        }
        [OpusDB(2478, OpusAppVer.Opus71, 2478, OPUS.Main.OpusBuild.General)]
        public void Update2478()
        {
        }
        [OpusDB(2479, OpusAppVer.Opus71, 2479, OPUS.Main.OpusBuild.General)]
        public void Update2479()
        {
        }
        [OpusDB(2481, OpusAppVer.Opus71, 2481)]
        public void Update2481()
        {
        }
        [OpusDB(2482, OpusAppVer.Opus71, 2482)]
        public void Update2482()
        {
            // The procedure is recreated a second time, so the database ends up with the
            // definition available when this step runs.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }
        [OpusDB(2484, OpusAppVer.Opus71, 2484, OPUS.Main.OpusBuild.General)]
        public void Update2484()
        {
            // Each table is created only when ObjectExist does not find it; the table name is
            // passed both as the table and as the object name.
            if (!DM.ObjectExist(ObjectType.Table, "HealthEArchiveFi", "HealthEArchiveFi"))
                DM.CreateTable("HealthEArchiveFi");

            if (!DM.ObjectExist(ObjectType.Table, "JournalEArchiveFi", "JournalEArchiveFi"))
                DM.CreateTable("JournalEArchiveFi");
        }
        [OpusDB(2485, OpusAppVer.Opus71, 2485)]
        public void Update2485()
        {
            // A Supply object is built with the login's database culture and the same LoginInfo,
            // then runs two special functions with the Insert option before the SQL below.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Insert);

            // The batch inserts rows only if the TreatmentList row with the given GUID exists, and
            // then adds one lnkTreatmentList row, all with Priority 2018, for each listed
            // TreatmentGUID found in Treatment; GUIDs with no Treatment row add nothing.
            StringBuilder sqlTreatmentList = new StringBuilder();
            sqlTreatmentList.Append("IF EXISTS (SELECT * \n");
            sqlTreatmentList.Append("           FROM   TreatmentList \n");
            sqlTreatmentList.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlTreatmentList.Append("  BEGIN \n");
            sqlTreatmentList.Append("      INSERT INTO lnkTreatmentList \n");
            sqlTreatmentList.Append("                  (TreatmentList_GUID, \n");
            sqlTreatmentList.Append("                   Treatment_GUID, \n");
            sqlTreatmentList.Append("                   Priority) \n");
            sqlTreatmentList.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sqlTreatmentList.Append("             TreatmentGUID, \n");
            sqlTreatmentList.Append("             2018 \n");
            sqlTreatmentList.Append("      FROM   Treatment \n");
            sqlTreatmentList.Append("      WHERE  TreatmentGUID IN ( '6413F61D-09FA-48D5-84D2-2912B2291A3E', 'CB43A68D-6237-49F1-8C3B-C21DF0F46CE9', \n");
            sqlTreatmentList.Append("                                'DF4BEB60-A0B6-414A-B78D-10EA1CEC7865', '5C8F9F4A-AF0A-43B3-BB3E-E132AC85399F', \n");
            sqlTreatmentList.Append("                                '9C8CF318-E326-47E1-846B-B3A578D14164', 'F40C5A81-6BF5-403B-8486-3E0F80C93688', \n");
            sqlTreatmentList.Append("                                'A918FA1C-4056-46FC-AB5F-7631CC606DCE', 'A7382776-35B6-4F6E-B1AA-7D03808EF3CA', \n");
            sqlTreatmentList.Append("                                'CC3D822A-A671-4E18-A680-71BA55F15527', 'AA06E119-6132-44C4-BAA4-96327D392BB2' ) \n");
            sqlTreatmentList.Append("  END ");

            // The whole IF block is sent as one batch, so the existence check and the insert run
            // together.
            MSSQLDM.ExecuteSQL(sqlTreatmentList.ToString());
        }
        [OpusDB(2486, OpusAppVer.Opus71, 2486)]
        public void Update2486()
        {
            // Only values that SQL Server's ISNUMERIC rejects are overwritten, with 48 for setting
            // 294 and 30 for setting 296; values that are already numeric stay unchanged.
            MSSQLDM.ExecuteSQL("UPDATE RegSetting SET SettingValue = 48 WHERE ISNUMERIC(SettingValue) = 0 AND Setting_ID = 294");
            MSSQLDM.ExecuteSQL("UPDATE RegSetting SET SettingValue = 30 WHERE ISNUMERIC(SettingValue) = 0 AND Setting_ID = 296");
        }
        [OpusDB(2487, OpusAppVer.Opus71, 2487, OPUS.Main.OpusBuild.General)]
        public void Update2487()
        {
            // LastImportedDate is added to PRIVILIXService and to AnnouncementArea, each behind an
            // existence check.
            if (!DM.ObjectExist(ObjectType.Table, "PRIVILIXService", "LastImportedDate"))
                DM.CreateField("PRIVILIXService", "LastImportedDate");

            if (!DM.ObjectExist(ObjectType.Table, "AnnouncementArea", "LastImportedDate"))
                DM.CreateField("AnnouncementArea", "LastImportedDate");
        }
        [OpusDB(2488, OpusAppVer.Opus71, 2488)]
        public void Update2488()
        {
            // UpdatePreDefValue is called for entries 401 and 402 of the predefined Setting data,
            // each with the flag true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 401, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 402, true);
        }
        [OpusDB(2489, OpusAppVer.Opus71, 2489)]
        public void Update2489()
        {
            // Each statement sets Insurance2_GUID and clears Insurance3_GUID for one Treatment row
            // matched by its GUID; a GUID with no row updates nothing and raises no error.
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = 'E34BBDBB-11F0-4C55-9561-2DF699FB96C6', Insurance3_GUID = NULL WHERE TreatmentGUID = '0026B591-006C-4BF4-8CF8-E56E04DDACDF'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = '321B0178-B77E-40A8-836D-912C7F1C3D3B', Insurance3_GUID = NULL WHERE TreatmentGUID = '2C99CA75-E0DF-41C7-B1D3-738C14629C88'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = '21219BA2-3F34-4E4D-A6C5-81D12E73234C', Insurance3_GUID = NULL WHERE TreatmentGUID = '85001889-468F-4D60-B858-9DD35B7401AF'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = 'FDFA48BB-7CEF-4D1B-B49E-FF88138BCEE8', Insurance3_GUID = NULL WHERE TreatmentGUID = '42DB052B-6E3A-4A4D-835E-CA449DD4EEC6'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = 'B46ED6B9-9683-4181-8CDB-BB174D4856C4', Insurance3_GUID = NULL WHERE TreatmentGUID = '2EA4AB3B-C0E5-4A2E-B639-D5DA3A41F2C9'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET Insurance2_GUID = 'D5E57DAC-1032-4AB0-AF9F-3428DFA217DA', Insurance3_GUID = NULL WHERE TreatmentGUID = '1D81500F-4199-4ABA-924D-3C06BB209329'");
        }
        [OpusDB(2490, OpusAppVer.Opus71, 2490, OPUS.Main.OpusBuild.General)]
        public void Update2490()
        {
            // Only the InsertPatientNo procedure is recreated.
            DM.CreateSP("InsertPatientNo");
        }
        [OpusDB(2492, OpusAppVer.Opus71, 2492)]
        public void Update2492()
        {
            // DefaultValue becomes NULL for settings 162 and 163; no other column or row changes.
            MSSQLDM.ExecuteSQL("UPDATE Setting SET DefaultValue = NULL WHERE SettingId IN (162, 163)");
        }
        [OpusDB(2493, OpusAppVer.Opus71, 2493)]
        public void Update2493()
        {
            // SePatientActor rows get PatientClass 4 when their ActorID belongs to a Patient whose
            // RevDate lies in a fixed range, with BETWEEN including both bounds, and whose birth
            // year is at or after a fixed year.
            string sql = "UPDATE SePatientActor SET PatientClass = 4 WHERE ActorID IN " +
                " ( SELECT Actorid" +
                "   FROM Patient" +
                "   WHERE RevDate BETWEEN '2018-01-01' AND '2018-01-25'" +
                "   AND YEAR(BirthDate) >= 1996 ) ";

            MSSQLDM.ExecuteSQL(sql);
        }
        /// <summary>
        /// The body is empty, so this step makes no change.
        /// </summary>
        [OpusDB(2500, OpusAppVer.Opus71, 2500)]
        public void Update2500()
        {
        }
        [OpusDB(2501, OpusAppVer.Opus71, 2501, OPUS.Main.OpusBuild.General)]
        public void Update2501()
        {
            // TreatmentPlanStatus is added to JournalEArchiveFi, which step 2484 creates, behind
            // an existence check.
            if (!DM.ObjectExist(ObjectType.Table, "JournalEArchiveFi", "TreatmentPlanStatus"))
                DM.CreateField("JournalEArchiveFi", "TreatmentPlanStatus");
        }
        [OpusDB(2483, OpusAppVer.Opus71, 2483, OPUS.Main.OpusBuild.General)]
        public void Update2483()
        {
            // The ICD10Diagnosis table is created first, so it exists before the two ICD10 special
            // functions below run against the database.
            if (!DM.ObjectExist(ObjectType.Table, "ICD10Diagnosis", "ICD10Diagnosis"))
                DM.CreateTable("ICD10Diagnosis");

            // As in step 2485, Supply takes its culture and LoginInfo from MSSQLDM; both special
            // functions are called with no option argument.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateICD10();
            supply.SpecialFunctionUpdateICD10Diagnosis();
        }
        /// <summary>
        /// The body is empty, so this step makes no change.
        /// </summary>
        [OpusDB(2491, OpusAppVer.Opus71, 2491, OPUS.Main.OpusBuild.General)]
        public void Update2491()
        {
        }
    }
}
