// steps of OpusUpdate.47 that wait for what stands nowhere: Supply.SpecialFunctionUpdateICD10, Supply.SpecialFunctionUpdateNoBehForm, Supply.SpecialFunctionUpdateSocialInsurance, Supply.SpecialFunctionUpdateSocialInsuranceOffices, Supply.SpecialFunctionUpdateTba, eSetting, eSpecialFunctionUpdateOption.SocialInsurance (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Data;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2689, OpusAppVer.Opus71, 2689, OPUS.Main.OpusBuild.General)]
        public void Update2689()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.ViewBookingStatuses, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.ViewBookingStatusHistory, true);
        }

        [OpusDB(2688, OpusAppVer.Opus71, 2688, OPUS.Main.OpusBuild.General)]
        public void Update2688()
        {
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            oSupply.SpecialFunctionUpdateICD10();
        }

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
            // The Tba tables above have to exist before this call fills them.
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
            oSupply.SpecialFunctionUpdateTba();
        }

        [OpusDB(2657, OpusAppVer.Opus71, 2657, OPUS.Main.OpusBuild.General)]
        public void Update2657()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.DisableAutoLogout, true);
        }

        [OpusDB(2638, OpusAppVer.Opus71, 2638, OPUS.Main.OpusBuild.General)]
        public void Update2638()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.Auto_classic, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.Auto_material, true);
        }

        [OpusDB(2636, OpusAppVer.Opus71, 2636, OPUS.Main.OpusBuild.General)]
        public void Update2636()
        {
            Supply oSupply = new Supply(MSSQLDM.LoginInfo.DBCulture)
                                 {
                                     LoginInfo = MSSQLDM.LoginInfo
                                 };
            oSupply.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(2634, OpusAppVer.Opus71, 2634, OPUS.Main.OpusBuild.General)]
        public void Update2634()
        {
            StringBuilder sb = new StringBuilder();
            // Each insert is guarded by a count check, so rerunning the step never creates a
            // second ExternalService or RegExternalService row for this GUID.
            sb.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            sb.AppendLine("VALUES ('68D66499-72E6-4B23-9FE6-15D9ECCC61F8', 'Optin', 16, 1, 1031, 'https://optin-ocr-report-dev.azurewebsites.net/AccountBalancing.svc', 'Optin Web Service')");
            sb.AppendLine("END ");
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8') < 1) ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, Active)");
            // Registers one global instance with Business, Employee and User all NULL. It starts
            // out active and points at the same URL as the default.
            sb.AppendLine("VALUES ('68D66499-72E6-4B23-9FE6-15D9ECCC61F8', NULL, NULL, NULL, 'https://optin-ocr-report-dev.azurewebsites.net/AccountBalancing.svc', 1)");
            sb.AppendLine("END ");
            MSSQLDM.ExecuteSQL(sb.ToString());
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.DisableMouseWheelOnInputControls, true);
        }

        [OpusDB(2633, OpusAppVer.Opus71, 2633, OPUS.Main.OpusBuild.General)]
        public void Update2633()
        {
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture)
                                 {
                                     LoginInfo = this.MSSQLDM.LoginInfo
                                 };
            oSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.SocialInsurance);
            oSupply.SpecialFunctionUpdateSocialInsuranceOffices();

            // Remaps treatments from old insurance GUIDs to their replacement GUIDs. This runs
            // after the social-insurance reference data has been refreshed above. Each statement
            // matches only the old value, so rerunning it changes nothing.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{1F458CAB-45FD-4BFA-B90A-1C722ACB1F20}' Where Insurance_Guid='{9939F20E-0027-4386-921F-AB46BAA391E1}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{96038F67-11B9-40FE-A5F6-FF73C357D882}' Where Insurance_Guid='{30092350-FF2A-4811-8D55-5DBB823DF81B}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2BA8D03B-9182-441C-B36D-8A1361B49509}' Where Insurance_Guid='{785EC36A-044D-4D74-A948-47CBCBB92A55}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{5DC254A3-1E89-4D1C-92CC-2CEBEB9D4536}' Where Insurance_Guid='{686631FF-D5D6-4A93-8F29-A929335E3E00}'");
            // Repeats the mapping two lines above. After that first run, no rows match here.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2BA8D03B-9182-441C-B36D-8A1361B49509}' Where Insurance_Guid='{785EC36A-044D-4D74-A948-47CBCBB92A55}'");
        }

        [OpusDB(2609, OpusAppVer.Opus71, 2609, OPUS.Main.OpusBuild.General)]
        public void Update2609()
        {
            // Supply needs the database culture and the login of the current connection to reach
            // the same database.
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
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.ViewCourseHistory, true);
        }

        [OpusDB(2606, OpusAppVer.Opus71, 2606, OPUS.Main.OpusBuild.General)]
        public void Update2606()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.ViewCourses, true);
        }
    }
}
