// For 009 OpusGlobal, OPUSPermission, PatientHandlerBase: look-ups over the cached control lists. The tables carry no
// primary key, so the Find methods search the rows; the first matching row answers, as a key look-up would for unique
// keys.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    public partial class DSControlFiller
    {
        /// <summary>The enterprise of the first EnterpriseBusiness row of the business; null when none.</summary>
        public int? GetFirstEnterpriseIDByBusinessID(int businessID)
        {
            foreach (EnterpriseBusinessRow row in EnterpriseBusiness)
            {
                if (row.RowState != DataRowState.Deleted && row.Business_ID == businessID)
                    return row.Enterprise_ID;
            }
            return null;
        }

        /// <summary>
        /// The ActorID of the employee with the number; 0 when none. The list holds the number as
        /// text padded with zeros ("0023"), so it is compared by value.
        /// </summary>
        public int GetEmployeeIDByEmployeeNo(int employeeNo)
        {
            int rowNo;
            foreach (EmployeeRow row in Employee)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("EmployeeNo")
                    && int.TryParse(row.EmployeeNo, out rowNo) && rowNo == employeeNo)
                    return row.ActorID;
            }
            return 0;
        }

        /// <summary>True when the employee is in the list and marked Active.</summary>
        public bool IsEmployeeActive(int employeeID)
        {
            EmployeeRow row = Employee.FindByActorID(employeeID);
            return row != null && !row.IsNull("Active") && row.Active;
        }

        /// <summary>The displayed name of the employee; an empty string when unknown or not set.</summary>
        public string GetEmployeeDisplayedNameByEmployeeID(int employeeID)
        {
            EmployeeRow row = Employee.FindByActorID(employeeID);
            return row != null && !row.IsDisplayedNameNull() ? row.DisplayedName : string.Empty;
        }

        /// <summary>
        /// The name of the business (006 statistics rows, 055, 032): the cached list holds it as CompanyName; an empty
        /// string when unknown or not set.
        /// </summary>
        public string GetBusinessDisplayedNameByBusinessID(int businessID)
        {
            foreach (BusinessRow row in Business)
            {
                if (row.RowState != DataRowState.Deleted && row.ActorID == businessID)
                    return row.IsNull("CompanyName") ? string.Empty : row.CompanyName;
            }
            return string.Empty;
        }

        /// <summary>The ActorID of the employee with the licence id (006 statistics rows, 049); 0 when none.</summary>
        public int GetEmployeeIDByLicenseID(int employeeLicenseID)
        {
            foreach (EmployeeRow row in Employee)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("EmployeeLicenseID") && row.EmployeeLicenseID == employeeLicenseID)
                    return row.ActorID;
            }
            return 0;
        }

        /// <summary>The ActorID of the business with the licence id; 0 when none.</summary>
        public int GetBusinessActorIDByLicenseID(int businessLicenseID)
        {
            foreach (BusinessRow row in Business)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("BusinessLicenseID") && row.BusinessLicenseID == businessLicenseID)
                    return row.ActorID;
            }
            return 0;
        }

        /// <summary>
        /// The displayed name of the employee with the licence id (007 Journal's BID and student columns); an empty string when
        /// unknown or not set.
        /// </summary>
        public string GetEmployeeDisplayedNameByLicenseID(int employeeLicenseID)
        {
            return GetEmployeeDisplayedNameByEmployeeID(GetEmployeeIDByLicenseID(employeeLicenseID));
        }

        /// <summary>The name of the business with the licence id (007 Journal's BID column, frmOverfor); an empty string when unknown.</summary>
        public string GetBusinessDisplayedNameByBusinessLicenseID(int businessLicenseID)
        {
            return GetBusinessDisplayedNameByBusinessID(GetBusinessActorIDByLicenseID(businessLicenseID));
        }

        /// <summary>The ActorID of the business with the licence id whose licence is active; 0 when none.</summary>
        public int GetBusinessActorIDByActiveLicense(int businessLicenseID)
        {
            foreach (BusinessRow row in Business)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("BusinessLicenseID") && row.BusinessLicenseID == businessLicenseID
                    && !row.IsNull("ActiveLicense") && row.ActiveLicense)
                    return row.ActorID;
            }
            return 0;
        }

        /// <summary>The licence id of the business (006 county invoicing and economy statistics, 055, 007 frmHenvList); 0 when none.</summary>
        public int GetBusinessLicenseIDByActorID(int businessID)
        {
            foreach (BusinessRow row in Business)
            {
                if (row.RowState != DataRowState.Deleted && row.ActorID == businessID)
                    return row.IsNull("BusinessLicenseID") ? 0 : row.BusinessLicenseID;
            }
            return 0;
        }

        /// <summary>The licence id of the employee (the same callers); 0 when none.</summary>
        public int GetEmployeeLicenseIDByEmployeeID(int employeeID)
        {
            EmployeeRow row = Employee.FindByActorID(employeeID);
            return row == null || row.IsNull("EmployeeLicenseID") ? 0 : row.EmployeeLicenseID;
        }

        /// <summary>
        /// The number of the employee as the list holds it ("0023"; 007 frmJrBehTid's booking list, 055's tooltips), the
        /// inverse of GetEmployeeIDByEmployeeNo; an empty string when unknown or not set.
        /// </summary>
        public string GetEmployeeNoByActorID(int actorID)
        {
            EmployeeRow row = Employee.FindByActorID(actorID);
            return row == null || row.IsNull("EmployeeNo") ? string.Empty : row.EmployeeNo;
        }

        /// <summary>
        /// The initials of the employee with the licence id (007's UpgradeSupport.FinnInitialer: Notatblokk's stamp, Journal,
        /// the reports); an empty string when unknown. SelectMainDataControlFiller selects Initials with the employees and
        /// businesses, and the fill adds the column the typed tables do not declare.
        /// </summary>
        public string GetEmployeeInitialsByLicenseID(int employeeLicenseID)
        {
            foreach (EmployeeRow row in Employee)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("EmployeeLicenseID") && row.EmployeeLicenseID == employeeLicenseID)
                    return Employee.Columns.Contains("Initials") && !row.IsNull("Initials") ? row["Initials"].ToString() : string.Empty;
            }
            return string.Empty;
        }

        /// <summary>The initials of the business with the licence id (007's UpgradeSupport.GetBusinessInitialsByLicenseID); as above.</summary>
        public string GetBusinessInitialsByLicenseID(int businessLicenseID)
        {
            foreach (BusinessRow row in Business)
            {
                if (row.RowState != DataRowState.Deleted && !row.IsNull("BusinessLicenseID") && row.BusinessLicenseID == businessLicenseID)
                    return Business.Columns.Contains("Initials") && !row.IsNull("Initials") ? row["Initials"].ToString() : string.Empty;
            }
            return string.Empty;
        }

        public partial class EmployeeDataTable
        {
            public EmployeeRow FindByActorID(int actorID)
            {
                foreach (EmployeeRow row in this)
                {
                    if (row.RowState != DataRowState.Deleted && row.ActorID == actorID)
                        return row;
                }
                return null;
            }
        }

        public partial class EnterpriseBusinessDataTable
        {
            public EnterpriseBusinessRow FindByEnterprise_IDBusiness_ID(int enterprise_ID, int business_ID)
            {
                foreach (EnterpriseBusinessRow row in this)
                {
                    if (row.RowState != DataRowState.Deleted && row.Enterprise_ID == enterprise_ID && row.Business_ID == business_ID)
                        return row;
                }
                return null;
            }
        }

        public partial class BusinessEmployeeDataTable
        {
            public BusinessEmployeeRow FindByBusiness_IDEmployee_ID(int business_ID, int employee_ID)
            {
                foreach (BusinessEmployeeRow row in this)
                {
                    if (row.RowState != DataRowState.Deleted && row.Business_ID == business_ID && row.Employee_ID == employee_ID)
                        return row;
                }
                return null;
            }
        }
    }
}
