/*
 * Looks up the Setting table by name among the predefined tables and passes it with ID 300 to
 * UpdatePreDefValue.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes predefined Setting row 300.
        /// </summary>
        [OpusDB(1982, OpusAppVer.Opus71, 1982, OPUS.Main.OpusBuild.General)]
        public void Update1982()
        {
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["Setting"], 300, true);
        }
    }
}
