/*
 * Looks up the PermissionEntity table among the predefined tables and passes row ID 156 to
 * UpdatePreDefValue; Update2162 also sets that row's Description.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity row 156.
        /// </summary>
        [OpusDB(1992, OpusAppVer.Opus70, 1992, OPUS.Main.OpusBuild.General)]
        public void Update1992()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 156, true);
        }
    }
}
