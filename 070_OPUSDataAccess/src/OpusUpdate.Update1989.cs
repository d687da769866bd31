/*
 * Looks up the PermissionEntity table among the predefined tables and passes row ID 154 to
 * UpdatePreDefValue; Update2162 also sets that row's Description.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity row 154.
        /// </summary>
        [OpusDB(1989, OpusAppVer.Opus70, 1989, OPUS.Main.OpusBuild.General)]
        public void Update1989()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 154, true);
        }
    }
}
