/*
 * Adds EconomySettingActor.PatDoNotDealWithHygInc when ObjectExist returns false for it. It then
 * unconditionally calls CreateView for Enterprise and Business and CreateSP for five business and
 * enterprise procedures. The column step comes first, ahead of every view and procedure call.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1972, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General)]
        public void Update1972()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PatDoNotDealWithHygInc"))
            {
                DM.CreateField("EconomySettingActor", "PatDoNotDealWithHygInc");
            }
            DM.CreateView("Enterprise");
            DM.CreateView("Business");
            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
        }
    }
}
