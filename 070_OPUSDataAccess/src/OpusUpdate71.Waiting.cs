// steps of OpusUpdate71 that wait for what stands nowhere: Setting, Entity.SocialInsuranceCoverage (numbers that go into the database), Supply.SpecialFunction* with eSpecialFunctionUpdateOption.DoUpdate
using System;
using System.Collections;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(2269, OpusAppVer.Opus71, 2269, OPUS.Main.OpusBuild.General)]
        public void Update2269()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.SocialInsuranceCoverage, true);
        }
        [OpusDB(2271, OpusAppVer.Opus71, 2271, OPUS.Main.OpusBuild.General)]
        public void Update2271()
        {
            // The Supply object gets the updater's LoginInfo before either special function is
            // called, so both run against the database being upgraded.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.DoUpdate);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.DoUpdate);
        }
        [OpusDB(2280, OpusAppVer.Opus71, 2280, OPUS.Main.OpusBuild.General)]
        public void Update2280()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.UseBusinessFilterEverywhere, true);
        }
    }
}
