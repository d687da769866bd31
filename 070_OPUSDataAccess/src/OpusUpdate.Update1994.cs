/*
 * Looks up the PermissionEntity table among the predefined tables and passes IDs 157 and 158, in
 * that order, to UpdatePreDefValue; Update2162 also sets both rows' Description.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity rows 157 and 158.
        /// </summary>
        [OpusDB(1994, OpusAppVer.Opus70, 1994, OPUS.Main.OpusBuild.General)]
        public void Update1994()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 157, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 158, true);
        }
    }
}
