/*
 * Holds a statistics screen's scope as four flags that Check keeps to at most one set, plus the
 * chosen enterprise, clinic and employee. SetEnterpriseBusinessEmployee and SearchString read the
 * flags in the same order (enterprise, then clinic, then employee), so the IDs sent to a query and
 * the name printed with it describe the same scope.
 */
namespace Rallavik.UI.Wpf.ViewModel.BaseViewModels
{
    using OPUS.Global;
    using OPUS.UI.General;
    using Rallavik.UI.Wpf.MVVM;

    /// <summary>
    /// The scope of a statistics screen (the statistics view models derive from it), one of all, an
    /// enterprise, a clinic or an employee (checking one clears the others). A clinic or employee that is not chosen
    /// is the active one of the session.
    /// </summary>
    public class AllEnterpriseBusinessEmployeeBaseViewModel : ObservableObject
    {
        /// <summary>
        /// Only Check writes these flags. All four start false, so until a box is checked the reads
        /// below give zeros and an empty string, as for "all".
        /// </summary>
        private bool allChecked;
        private bool enterpriseChecked;
        private bool businessChecked;
        private bool employeeChecked;
        private CboItemOpus selectedBusiness;
        private CboItemOpus selectedEmployee;

        public bool AllChecked
        {
            get { return this.allChecked; }
            // The numbers 0 to 3 passed to Check stand for all, enterprise, clinic and employee.
            set { this.Check(value, 0); }
        }

        public bool EnterpriseChecked
        {
            get { return this.enterpriseChecked; }
            set { this.Check(value, 1); }
        }

        public bool BusinessChecked
        {
            get { return this.businessChecked; }
            set { this.Check(value, 2); }
        }

        public bool EmployeeChecked
        {
            get { return this.employeeChecked; }
            set { this.Check(value, 3); }
        }

        /// <summary>
        /// Unlike the clinic and employee, the enterprise has no default and stays null until it is
        /// set.
        /// </summary>
        public CboItemOpus SelectedEnterprise { get; set; }

        public CboItemOpus SelectedBusiness
        {
            get
            {
                // The session's active clinic is read only while nothing is stored, and then kept;
                // setting null makes the next get read it again.
                if (this.selectedBusiness == null)
                {
                    var business = OpusGlobal.Instance().ActiveBusiness;
                    this.selectedBusiness = new CboItemOpus(business.ActorID, business.DisplayedName);
                }
                return this.selectedBusiness;
            }
            set { this.selectedBusiness = value; }
        }

        public CboItemOpus SelectedEmployee
        {
            get
            {
                if (this.selectedEmployee == null)
                {
                    var employee = OpusGlobal.Instance().ActiveEmployee;
                    this.selectedEmployee = new CboItemOpus(employee.ActorID, employee.DisplayedName);
                }
                return this.selectedEmployee;
            }
            set { this.selectedEmployee = value; }
        }

        /// <summary>
        /// The IDs of the checked scope (enterprise, clinic, employee); the others, and all three for "all", are 0.
        /// </summary>
        public void SetEnterpriseBusinessEmployee(ref int enterpriseID, ref int businessID, ref int employeeID)
        {
            // Zeroing first stops the caller's values from surviving when no scope gives an ID.
            enterpriseID = 0;
            businessID = 0;
            employeeID = 0;
            // With the enterprise checked but none chosen, this branch is skipped; Check has left
            // the clinic and employee flags false, so all three IDs stay 0, as for "all".
            if (this.enterpriseChecked && this.SelectedEnterprise != null)
            {
                enterpriseID = this.SelectedEnterprise.ID;
            }
            else if (this.businessChecked)
            {
                businessID = this.SelectedBusiness.ID;
            }
            else if (this.employeeChecked)
            {
                employeeID = this.SelectedEmployee.ID;
            }
        }

        /// <summary>
        /// The name of the checked scope's choice for a printout's selection line; empty for "all".
        /// </summary>
        public string SearchString()
        {
            if (this.enterpriseChecked && this.SelectedEnterprise != null)
            {
                return this.SelectedEnterprise.DisplayedName;
            }
            if (this.businessChecked)
            {
                return this.SelectedBusiness.DisplayedName;
            }
            if (this.employeeChecked)
            {
                return this.SelectedEmployee.DisplayedName;
            }
            return string.Empty;
        }

        private void Check(bool value, int scope)
        {
            if (value)
            {
                // Setting a flag writes all four at once, the chosen one true and the rest false.
                // Clearing a flag leaves the others alone, so all four can end up false.
                this.allChecked = scope == 0;
                this.enterpriseChecked = scope == 1;
                this.businessChecked = scope == 2;
                this.employeeChecked = scope == 3;
            }
            else
            {
                switch (scope)
                {
                    case 0: this.allChecked = false; break;
                    case 1: this.enterpriseChecked = false; break;
                    case 2: this.businessChecked = false; break;
                    default: this.employeeChecked = false; break;
                }
            }
            // All four notifications are raised because a set may have flipped any of the flags.
            this.RaisePropertyChanged("AllChecked");
            this.RaisePropertyChanged("EnterpriseChecked");
            this.RaisePropertyChanged("BusinessChecked");
            this.RaisePropertyChanged("EmployeeChecked");
        }
    }
}
