/*
 * Refreshes predefined PermissionEntity value 153 with the same UpdatePreDefValue pattern as
 * updates 1958 and 1959.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1974, OpusAppVer.Opus71, 1974, OPUS.Main.OpusBuild.General)]
        public void Update1974()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 153, true);
        }
    }
}
