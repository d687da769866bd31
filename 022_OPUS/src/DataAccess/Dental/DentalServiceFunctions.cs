using System.Data.SqlClient;
using System.Data.Common;

using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    public class DentalServiceFunctions : General.OPUSDataAccessor
    {
        # region System functions

        /// <summary>
        /// Fetch the TVR number of a business actor.
        /// </summary>
        /// <param name="businessID">ID of the business actor.</param>
        /// <returns>The TVR number</returns>
        public int SpecialFunctionGetTVRNo(int businessID)
        {

            //Fetch TVRNo
            return Functions.NotDBNullInt(ExecuteSQLScalar(
                "Select TVRNo from BusinessActor WHERE ActorID  = " +
                    businessID.ToString()));

        }

        /// <summary>
        /// Change the TVR number of a business actor.
        /// </summary>
        /// <param name="businessID">ID of the business actor.</param>
        /// <param name="newTVRNO">The new TVR number</param>
        /// <returns>True if exactly one row was updated</returns>
        public bool SpecialFunctionChangeTVRNo(int businessID, int newTVRNO)
        {

            //Update TVRNo
            if (ExecuteNonQuery("Update  BusinessActor set TVRNo = " +
                    newTVRNO.ToString() + " WHERE ActorID  =  " +
                    businessID.ToString(), 30) == 1)
            {
                return true;
            }
            else
            {
                return false;
            }
           

        }

        /// <summary>
        /// Move a business actor's (public dental service) costumer from one employee to another. Move all records.
        /// </summary>
        /// <param name="oldBusinessActorId">ID of the originating business. If -1 all businesses will be handled.</param>
        /// <param name="oldEmployeeActorId">ID of the employee to which the costumers are currently owned. If -1 all employees will be handled.</param>
        /// <param name="newBusinessActorId">ID of the receiving business.</param>
        /// <param name="newEmployeeActorId">ID of the receiving employee.Required value.</param>
        /// <returns>Returns number of rows updated.</returns>
        public int SpecialFunctionMovePlannedRows(int oldBusinessActorId, int oldEmployeeActorId, int newBusinessActorId, int newEmployeeActorId)
        {
            // Prepare parameters based on values. -1 indicates not to worry about this parameter
            string EmpSQL = "";
            string BusSQL = "";

            // Any value of 0 or less, not only -1, turns this filter off.
            if (oldEmployeeActorId > 0)
            {
                EmpSQL = " AND E.ActorID = " + oldEmployeeActorId.ToString();
            }
            if (oldBusinessActorId > 0)
            {
                BusSQL = " AND B.ActorID = " + oldBusinessActorId.ToString();
            }

            // If the new business or employee id does not exist, its subquery gives NULL, and the
            // matching rows get a NULL RID or BID.
            string sql = "UPDATE J SET " +
                "J.RID = (SELECT BusinessLicenseID FROM Business WHERE ActorID = " + newBusinessActorId.ToString() + "),     " +
                "J.BID = (SELECT EmployeeLicenseID FROM EmployeeSimple WHERE ActorID = " + newEmployeeActorId.ToString() + ") " +
                "FROM Journal J " +
                "INNER JOIN Business B ON B.BusinessLicenseID = J.RID " +
                "INNER JOIN EmployeeSimple E ON E.EmployeeLicenseID = J.BID " +
                "WHERE Status = 'P' AND Fakturert = 0 AND Skjult = 0 " + EmpSQL + BusSQL + ";";

            return ExecuteNonQuery(sql, 30);
        }

        #endregion
    }
}
