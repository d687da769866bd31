// steps of OpusUpdate.5.3 that wait for what stands nowhere: Supply.SpecialFunctionUpdatePlannedCompleted, Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.NotSilent (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Data;
using OPUS.Main;
using OPUS.DataAccess;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(1455, OpusAppVer.Opus60, 1455, OPUS.Main.OpusBuild.General)]
        public void Update1455()
        {
            // This runs only when the database version at the start of this upgrade run was above
            // 60000. Databases coming from an older version skip it.
            if (DM.DB.StartDBVer > 60000)
            {
                new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.NotSilent);
            }
        }

        [OpusDB(1429, OpusAppVer.Opus60, 1429, OPUS.Main.OpusBuild.General)]
        public void Update1429()
        {
            int R = 0;
            string S = "";

            // Setting 212 is applied before the special function below runs.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 212);


            // R and S receive the result code and message of each query; nothing here checks them.
            // The special function runs when RegSetting 27 holds 1, or when the query yields null,
            // for example when the row is missing.
            int? clinicNo = (int?)MSSQLDM.ExecuteSQLScalar("Select Cast(SettingValue as int) from RegSetting where Setting_ID = 27", ref R, ref S);
            bool? testsystem = (bool?)MSSQLDM.ExecuteSQLScalar("Select TestSystem from application", ref R, ref S);
            if (clinicNo == 1 || clinicNo == null)
            {
                // NotSilent means this step can show its own user interaction during the upgrade.
                new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.NotSilent);
            }
        }
    }
}
