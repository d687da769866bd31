/*
 * Refreshes one predefined PermissionEntity value, 150, with the same UpdatePreDefValue call used
 * in update 1958.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1959, OpusAppVer.Opus71, 1959, OPUS.Main.OpusBuild.General)]
        public void Update1959()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 150, true);
        }
    }
}
