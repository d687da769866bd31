 /*
  * Single-call update step; all of its work happens inside DM.UpdatePreDefValue.
  */
 namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity row 152 for build 1962.
        /// </summary>
        [OpusDB(1962, OpusAppVer.Opus70, 1962, OPUS.Main.OpusBuild.General)]
        public void Update1962()
        {
            // The table definition comes from DM.DB.PreDefinedDataTables, looked up by its name.
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 152, true);
        }
    }
}
