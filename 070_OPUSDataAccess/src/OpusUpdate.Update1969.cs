/*
 * Calls CreateSP for InsertGhostBooking, the procedure name that update 1968 alters inline,
 * spelled there with different letter case.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1969, OpusAppVer.Opus71, 1969, OPUS.Main.OpusBuild.General)]
        public void Update1969()
        {
            this.DM.CreateSP("InsertGhostBooking");
        }
    }
}
