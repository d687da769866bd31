/*
 * Update step that makes four predefined-value calls across two tables, with two row ids for each
 * table.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Writes item code rows 110 and 111 and treatment code rows 114 and 115.
        /// </summary>
        [OpusDB(1977, OpusAppVer.Opus70, 1977, OPUS.Main.OpusBuild.General)]
        public void Update1977()
        {
            // Item code rows come first, and each call names its table and one row id.
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            // The same call shape now takes the TreatmentCode table definition.
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["TreatmentCode"], 114, true);
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["TreatmentCode"], 115, true);
        }
    }
}
