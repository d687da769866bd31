/*
 * Looks up the Setting table by name among the predefined tables and passes it to
 * UpdatePreDefValue twice, first with ID 301, then with ID 302.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined Setting rows 301 and 302.
        /// </summary>
        [OpusDB(1988, OpusAppVer.Opus71, 1988, OPUS.Main.OpusBuild.General)]
        public void Update1988()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 301, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 302, true);
        }
    }
}
