/*
 * Looks up the PermissionEntity table among the predefined tables and passes row ID 155 to
 * UpdatePreDefValue; Update2162 also sets that row's Description.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity row 155.
        /// </summary>
        [OpusDB(1991, OpusAppVer.Opus70, 1991, OPUS.Main.OpusBuild.General)]
        public void Update1991()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 155, true);
        }
    }
}
