/*
 * Reads the newest HL7Message row for one actor. It replaces the inherited fetcher state (a fresh
 * DataSet, the parameter list, the table mapping, the select text and the command type), then
 * calls the inherited GetData and returns the DataSet left in DataSetToUse.
 */
using OPUS.BusinessLogic.DA;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class HL7Fetcher : OPUS.DataAccess.General.OPUSFetcher
    {
        public HL7Fetcher()
            : base()
        {
        }

        #region Public methods

        /// <summary>
        /// Get the latest message for a specific user
        /// </summary>
        /// <param name="actorId">The id of the actor</param>
        /// <returns>Dataset</returns>
        public virtual DataSet GetLatestMessage(int actorId)
        {
            this.DataSetToUse = new DataSet();
            this.selectParamsArrList = new ArrayList
            {
                new SqlParameter("@ActorID", actorId)
            };
            // The mapping renames the adapter's default "Table" to HL7Message, so callers find the
            // result under that table name.
            this.tableMapArray = new ArrayList
            {
                new DataTableMapping("Table", "HL7Message")
            };
            // TOP 1 with ORDER BY CreatedDate DESC yields at most one row, the newest for the
            // actor. If two rows share the newest CreatedDate, which of them comes back is not
            // fixed.
            this.SelectString = "SELECT TOP 1 * FROM HL7Message WHERE Actor_ID = @ActorID ORDER BY CreatedDate DESC";
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }
        #endregion
    }
}
