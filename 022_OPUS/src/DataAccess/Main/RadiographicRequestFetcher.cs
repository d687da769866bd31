/*
 * Reads radiographic lookup data and checks accession numbers. The two lookup methods follow one
 * pattern. Each resets the inherited DataSetToUse and selectParamsArrList, sets the table mapping,
 * SQL text and command type, calls GetData and then returns DataSetToUse, so all of these must be
 * set before GetData runs. The accession check instead runs its own parameterized query through
 * DatabaseFactory.
 */
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    public class RadiographicRequestFetcher : OPUSFetcher
    {
        public RadiographicRequestFetcher()
        {
        }

        /// <summary>
        /// Returns every exam type row, ordered by ID, with the first result set named
        /// RadiographicExamType.
        /// </summary>
        public virtual DataSet GetExaminationType()
        {
            DataSetToUse = new System.Data.DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList { new System.Data.Common.DataTableMapping("Table", "RadiographicExamType") };
            this.SelectString = "SELECT * FROM RadiographicExamType ORDER BY ID";
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
        /// <summary>
        /// Returns every location row, ordered by Code rather than ID.
        /// </summary>
        public virtual DataSet GetLocation()
        {
            DataSetToUse = new System.Data.DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList { new System.Data.Common.DataTableMapping("Table", "RadiographicLocation") };
            this.SelectString = "SELECT * FROM RadiographicLocation ORDER BY Code";
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual bool IsAccessionNumberAvailable(string accessionNumber)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("AccessionNumber", accessionNumber)
            };

            var query = @"SELECT COUNT(*) AS NumberCount FROM RadiographicRequest WHERE AccessionNumber = @AccessionNumber";

            // COUNT(*) comes back as an int, so the cast holds. The number counts as available
            // only when no request uses it; a count of 1 gives false.
            return (int) DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters).Tables[0].Rows[0]["NumberCount"] == 0;
        }
    }
}
