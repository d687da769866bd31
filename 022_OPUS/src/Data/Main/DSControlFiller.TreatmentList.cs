// For 032's frmTreatmentList, which shows the owner of a treatment list in its actor choice and passes the nullable owner ids
// it read: the first clinic of an employee and the enterprise above it, from the cached links.
using System.Data;

namespace OPUS.Data.Main
{
    public partial class DSControlFiller
    {
        /// <summary>As GetFirstEnterpriseIDByBusinessID; null for no business.</summary>
        public int? GetFirstEnterpriseIDByBusinessID(int? businessID)
        {
            return businessID.HasValue ? GetFirstEnterpriseIDByBusinessID(businessID.Value) : null;
        }

        /// <summary>The business of the first BusinessEmployee row of the employee; null when none.</summary>
        public int? GetFirstBusinessIDByEmployeeID(int? employeeID)
        {
            if (!employeeID.HasValue)
                return null;
            foreach (BusinessEmployeeRow row in BusinessEmployee)
            {
                if (row.RowState != DataRowState.Deleted && row.Employee_ID == employeeID.Value)
                    return row.Business_ID;
            }
            return null;
        }

        /// <summary>The enterprise of the employee's first business; null when none.</summary>
        public int? GetFirstEnterpriseIDByEmployeeID(int? employeeID)
        {
            return GetFirstEnterpriseIDByBusinessID(GetFirstBusinessIDByEmployeeID(employeeID));
        }
    }
}
