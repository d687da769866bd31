/*
 * Passes PermissionEntity IDs 137 and 138 from the predefined tables to UpdatePreDefValue; they
 * sit below the 154 to 158 range written by Update1989 to Update1994, and Update2162 also sets
 * their Description.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined PermissionEntity rows 137 and 138.
        /// </summary>
        [OpusDB(1995, OpusAppVer.Opus70, 1995, OPUS.Main.OpusBuild.General)]
        public void Update1995()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 137, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 138, true);
        }
    }
}
