// For Main facade SelectAdultGuardianshipsByPatientID: reads a patient's adult guardianships (table
// AdultGuardianship) through the stored procedure SelectAdultGuardianshipsByPatientID (070 OpusSP).
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    public class AdultGuardianshipFetcher : OPUSFetcher
    {
        public AdultGuardianshipFetcher()
        {
        }

        /// <summary>
        /// Each call creates a new DataSet, parameter list and table mapping list, so nothing from
        /// an earlier call carries over. All of these fields are set before GetData, and
        /// DataSetToUse is returned afterwards.
        /// </summary>
        public virtual DataSet GetAdultGuardianshipsByPatientID(int patientID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectAdultGuardianshipsByPatientID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@Patient_ID", patientID));
            tableMapArray = new ArrayList();
            // In ADO.NET a result set is named "Table" by default, so this mapping names it
            // AdultGuardianship in the returned DataSet.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AdultGuardianship"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return DataSetToUse;
        }
    }
}
