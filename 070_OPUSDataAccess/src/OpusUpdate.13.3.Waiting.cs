// steps of OpusUpdate.13.3 that wait for what stands nowhere: Entity.Administration_Settings_StudentJournal_ActivityType, Entity.Administration_Settings_StudentJournal_Templates, Entity.Administration_Settings_StudentJournal_Templates_HealthIllness, Entity.Administration_Settings_StudentJournal_Templates_OdontologicalInterventions, Entity.Administration_Settings_StudentJournal_Templates_Profession, Entity.Administration_Settings_StudentJournal_Templates_TimeReport, Entity.UserSettings_Personal_StudentJournal, Supply.SpecialFunctionUpdateNoBehForm (enum numbers that go into the database and are not invented; special functions whose callers do not tell what they copy)
using System;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Windows.Forms;
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(1868, OpusAppVer.Opus70, 1868, OPUS.Main.OpusBuild.General)]
        public void Update1868()
        {
            // Supply uses the culture and login info of this connection, so its changes go to the
            // database being upgraded.
            Supply spSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            spSupply.LoginInfo = MSSQLDM.LoginInfo;
            spSupply.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(1860, OpusAppVer.Opus70, 1860, OPUS.Main.OpusBuild.General)]
        public void Update1860()
        {
            // Registers the student journal permission group and each of its entities from the
            // predefined data, so the permissions exist in upgraded databases.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)OPUS.Main.EntityGroup.StudentJournal, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.UserSettings_Personal_StudentJournal, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Edit, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Create, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Delete, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_ActivityType, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_Profession, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_HealthIllness, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_OdontologicalInterventions, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_TimeReport, true);
        }
    }
}
