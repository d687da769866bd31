/*
 * Returns every row in Skolekretser, ordered by Nr, with an added Selected column set to 0, in a
 * table named Skolekretser.
 */
using System.Data;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public class SchoolDistrictController
    {
        public DataSet GetSchoolDistricts()
        {
            string query = "SELECT *, 0 AS Selected FROM Skolekretser ORDER BY Nr;";

            DataSet ds = DatabaseFactory.ExecuteDataSet(query);
            ds.Tables[0].TableName = "Skolekretser";

            return ds;
        }
    }
}
