/*
 * Refreshes predefined PermissionEntity values 151 and 11. After entity 11 is refreshed, it
 * rewrites Permission rows of entity 11 whose Permission is exactly 271 to 32; any other value
 * stays as it is.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1966, OpusAppVer.Opus70, 1966, OPUS.Main.OpusBuild.General)]
        public void Update1966()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 151, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 11, true);
            this.MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission=32 where PermissionEntity_ID = 11 AND Permission = 271");
        }
    }
}
