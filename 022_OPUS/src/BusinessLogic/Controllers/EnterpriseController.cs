using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public class EnterpriseController
    {
        /// <summary>
        /// Returns the ID of the Enteprise with the matching orgNumber.
        /// Returns 0 if no matches were found.
        /// </summary>
        /// <param name="orgNumber">The enterprise organisation number.</param>
        /// <returns>The Actor ID of the enterprise. 0 if no matches were found.</returns>
        public int GetEnterpriseIdByOrganisationNumber(string orgNumber)
        {

            // The organisation number is passed as a parameter rather than joined into the SQL
            // text.
            string sql = ""
                         + "SELECT ActorID" +
                         " FROM Enterprise" +
                         " WHERE (OrgNo = @OrgNo)";

            List<SqlParameter> sqlParameters = new List<SqlParameter>();

            sqlParameters.Add(new SqlParameter("OrgNo", orgNumber));

            // Uses a 30-second command timeout.
            var ds = DatabaseFactory.ExecuteDataSet(
                sql,
                null,
                sqlParameters,
                null,
                30,
                CommandType.Text
            );

            // If several enterprises share the number, the first row returned wins; no match
            // yields 0.
            if (ds.Tables[0].Rows.Count > 0)
            {
                // The cast assumes ActorID is a non-null int column.
                return (int)ds.Tables[0].Rows[0]["ActorID"];
            }

            return 0;
        }
    }
}
