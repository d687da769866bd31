/*
 * Looks up an ActorID in MainActor by comparing the given identifier with a column picked by the
 * business type code. It returns the first matching ActorID, or 0 when nothing matches or the code
 * is not recognised.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public class BusinessController
    {
        public int GetBusinessIdByBusinessTypeId(string businessId, string businessTypeId)
        {
            string businessIdQuery = "";
            // OrgNo is used for "ENH", EmailExtranet for "HER", and ActorId for both "LOK" and
            // "LOP"; any other code leaves the query empty.
            switch (businessTypeId)
            {
                case "ENH":
                    businessIdQuery = "SELECT ActorID from MainActor WHERE OrgNo = @deptId AND ActorType = -11";
                    break;
                case "HER":
                    businessIdQuery = "SELECT ActorID from MainActor WHERE EmailExtranet = @deptId AND ActorType = -11";
                    break;
                case "LOK":
                    businessIdQuery = "SELECT ActorID from MainActor WHERE ActorId = @deptId AND ActorType = -11";
                    break;
                case "LOP":
                    businessIdQuery = "SELECT ActorID from MainActor WHERE ActorId = @deptId AND ActorType = -11";
                    break;
            }
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("deptId", businessId)
            };

            // An empty query means the type code matched no case, so no database call is made.
            if (businessIdQuery != "")
            {
                var records = DatabaseFactory.ExecuteDataSet(businessIdQuery, null, parameters, null, 30,
                    CommandType.Text);
                // Only the first returned row is read.
                if (records.Tables[0].Rows.Count > 0)
                {
                    return (int)records.Tables[0].Rows[0]["ActorID"];
                }

                return 0;
            }

            return 0;

        }
    }
}
