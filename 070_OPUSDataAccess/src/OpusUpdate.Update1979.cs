/*
 * Update step making two predefined-value calls against the PermissionEntity table, one for each
 * row id.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity rows 107 and 108.
        /// </summary>
        [OpusDB(1979, OpusAppVer.Opus70, 1979, OPUS.Main.OpusBuild.General)]
        public void Update1979()
        {
            // Each call looks up the table definition again by name, and row 107 is written before
            // 108.
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 107, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 108, true);
        }
    }
}
