/*
 * Calls UpdateField on MainActor.Email only when ObjectExist returns true for it, then calls
 * CreateSP for InsertPatient and UpdatePatient regardless of that check.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1983, OpusAppVer.Opus71, 1983, OPUS.Main.OpusBuild.General)]
        public void Update1983()
        {
            if (DM.ObjectExist(ObjectType.Column, "MainActor", "Email"))
            {
                DM.UpdateField("MainActor", "Email");
            }
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");            
        }
    }
}
