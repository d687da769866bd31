// For its callers (007 frmPeriodontal.GetEmployeeNo: the provider of an examination, whose Employee_ID is the
// employee's licence id as the journal keeps it): the employee's number as the list holds it.
using System.Data;

namespace OPUS.Data.Main
{
    public partial class DSControlFiller
    {
        /// <summary>The number of the employee with the licence id; an empty string when unknown or not set.</summary>
        public string GetEmployeeNoByEmployeeLicenseID(int employeeLicenseID)
        {
            foreach (EmployeeRow row in Employee)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("EmployeeLicenseID") && row.EmployeeLicenseID == employeeLicenseID)
                    return row.IsNull("EmployeeNo") ? string.Empty : row.EmployeeNo;
            }
            return string.Empty;
        }
    }
}
