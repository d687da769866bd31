/*
 * Calls CreateSP for SelectPeriodontalDeepestPocketByPatientID and does nothing else.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1976, OpusAppVer.Opus70, 1976, OPUS.Main.OpusBuild.General)]
        public void Update1976()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }
    }
}
