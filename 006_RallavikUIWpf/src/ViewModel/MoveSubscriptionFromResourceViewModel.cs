/*
 * Drives a dialog that moves subscriptions from one employee to another, with a business and an
 * employee chosen for each side. The constructor selects the active business on both sides, and
 * each business setter reloads that side's employee list and tries to keep the current employee,
 * falling back to the active employee. MoveEnabled is recomputed from the four selections, and
 * every selection setter raises a change notice for it. ExecuteMoveTask first asks ContinueMove to
 * count the subscriptions from tomorrow onwards and confirm with the user, then sends license IDs
 * looked up through DSControlFiller to the web service.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Input;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.View;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;


namespace Rallavik.UI.Wpf.ViewModel
{
    /// <summary>
    /// Exposes selection lists and commands for MoveSubscriptionFromResourceView, with lists and
    /// the resource DataSet filled lazily on first read.
    /// </summary>
    public class MoveSubscriptionFromResourceViewModel : ObservableObject
    {
        #region Fields
        private OpenMoveSubscriptionFromResourceEventArgs _openArgs;
        private ObservableCollection<CboItemOpus> _businessesFrom;
        private ObservableCollection<CboItemOpus> _employeesFrom;
        private CboItemOpus _selectedBusinessFrom;
        private CboItemOpus _selectedEmployeeFrom;
        private ObservableCollection<CboItemOpus> _businessesTo;
        private ObservableCollection<CboItemOpus> _employeesTo;
        private CboItemOpus _selectedBusinessTo;
        private CboItemOpus _selectedEmployeeTo;
        private DateTime _dateFrom;
        private DateTime _dateTo;
        /// <summary>
        /// Filled once by the DS getter and kept for the life of this view model.
        /// </summary>
        private DataSet _ds;
        private OpusGlobal _opusGlobal;
        #endregion

        #region Constructors
        public MoveSubscriptionFromResourceViewModel(OpenMoveSubscriptionFromResourceEventArgs openArgs)
        {
            this._openArgs = openArgs;
            this._opusGlobal = OpusGlobal.Instance();
            // Going through the selection setter also fills EmployeesFrom for this business and,
            // because no employee is selected yet, picks the active employee.
            this.SetBusinessFrom(_opusGlobal.ActiveBusiness.ActorID);
            this.SetBusinessTo(_opusGlobal.ActiveBusiness.ActorID);
        }
        #endregion

        #region Properties
        public MoveSubscriptionFromResourceView View { get; set; }

        public DataSet DS
        {
            get
            {
                // The web service is called only on the first read; later reads return the same
                // DataSet.
                if (_ds == null)
                {
                    _ds = _opusGlobal.MainWebService.GetEmployeeResource();
                }
                return _ds;
            }
        }

        public DateTime DateFrom
        {
            get
            {
                // DateTime.MinValue serves as "not set", so reading an unset date yields today at
                // midnight, and assigning MinValue is replaced by today on the next read.
                if (_dateFrom == DateTime.MinValue)
                {
                    _dateFrom = DateTime.Now.Date;
                }
                return _dateFrom;
            }
            set
            {
                _dateFrom = value;
                RaisePropertyChanged("DateFrom");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public DateTime DateTo
        {
            get
            {
                if (_dateTo == DateTime.MinValue)
                {
                    _dateTo = DateTime.Now.Date;
                }
                return _dateTo;
            }
            set
            {
                _dateTo = value;
                RaisePropertyChanged("DateTo");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public ObservableCollection<CboItemOpus> BusinessesFrom
        {
            // Built independently of BusinessesTo, so each side holds its own item instances and
            // GetBusinessList is called once per side.
            get { return _businessesFrom ?? (_businessesFrom = this.GetBusinesses()); }
            set
            {
                _businessesFrom = value;
                RaisePropertyChanged("BusinessesFrom");
            }
        }

        public ObservableCollection<CboItemOpus> EmployeesFrom
        {
            get
            {
                // The parameterless call uses the default business ID 0, which lists employees
                // from all businesses.
                return
                    _employeesFrom ??
                    (_employeesFrom = this.GetEmployees());
            }
            set
            {
                _employeesFrom = value;
                RaisePropertyChanged("EmployeesFrom");
            }
        }

        public CboItemOpus SelectedBusinessFrom
        {
            get { return _selectedBusinessFrom; }
            set
            {
                _selectedBusinessFrom = value;

                // The employee ID is captured before the list is replaced so the same person can
                // be reselected; if employee 7 was chosen and the new business has no employee 7,
                // SetEmployeeFrom sets null and MoveEnabled turns false.
                int selectedEmployeeFromID = SelectedEmployeeFrom == null
                                                  ? _opusGlobal.ActiveEmployee.ActorID
                                                  : SelectedEmployeeFrom.ID;

                this.EmployeesFrom = this.GetEmployees(_selectedBusinessFrom.ID);
                this.SetEmployeeFrom(selectedEmployeeFromID);

                RaisePropertyChanged("SelectedBusinessFrom");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public CboItemOpus SelectedEmployeeFrom
        {
            get { return _selectedEmployeeFrom; }
            set
            {
                _selectedEmployeeFrom = value;
                RaisePropertyChanged("SelectedEmployeeFrom");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public ObservableCollection<CboItemOpus> BusinessesTo
        {
            get { return _businessesTo ?? (_businessesTo = this.GetBusinesses()); }
            set
            {
                _businessesTo = value;
                RaisePropertyChanged("BusinessesTo");
            }
        }

        public ObservableCollection<CboItemOpus> EmployeesTo
        {
            get
            {
                return
                    _employeesTo ??
                    (_employeesTo = this.GetEmployees());
            }
            set
            {
                _employeesTo = value;
                RaisePropertyChanged("EmployeesTo");
            }
        }

        public CboItemOpus SelectedBusinessTo
        {
            get { return _selectedBusinessTo; }
            set
            {
                _selectedBusinessTo = value;

                // Same keep-or-fall-back rule as the From side, applied to the target lists.
                int selectedEmployeeToID = SelectedEmployeeTo == null
                                               ? _opusGlobal.ActiveEmployee.ActorID
                                               : SelectedEmployeeTo.ID;

                this.EmployeesTo = this.GetEmployees(_selectedBusinessTo.ID);
                this.SetEmployeeTo(selectedEmployeeToID);

                RaisePropertyChanged("SelectedBusinessTo");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public CboItemOpus SelectedEmployeeTo
        {
            get { return _selectedEmployeeTo; }
            set
            {
                _selectedEmployeeTo = value;

                RaisePropertyChanged("SelectedEmployeeTo");
                RaisePropertyChanged("MoveEnabled");
            }
        }

        public bool MoveEnabled
        {
            get
            {
                // The move is allowed only when all four combo boxes have a selection.
                if (SelectedBusinessFrom == null || SelectedBusinessTo == null || SelectedEmployeeFrom == null  || SelectedEmployeeTo == null)
                {
                    return false; 
                }

                // This compares the two item objects with ==; ExecuteMoveTask checks again by ID
                // before moving.
                if (SelectedEmployeeFrom == SelectedEmployeeTo)
                {
                    return false;
                }

                return true;
            }
        }
        #endregion

        #region Commands
        public ICommand CloseTask
        {
            // A new RelayCommand is created on every read of the property.
            get { return new RelayCommand(this.ExecuteCloseTask); }
        }

        public ICommand MoveTask
        {
            get { return new RelayCommand(this.ExecuteMoveTask); }
        }
        #endregion

        #region CommandsExecution
        private void ExecuteCloseTask()
        {
            this.View.Close();
        }

        private void ExecuteMoveTask()
        {
            // Comparing by ID catches the same employee even when the two sides hold different
            // item objects.
            if (SelectedEmployeeFrom.ID == SelectedEmployeeTo.ID)
            {
                UserMessage.ShowInformation(Resources.MoveSubscriptionFromResourceView_CannotMoveToSameEmployee);
                return;
            }

            // The WinForms wait cursor is shown during the web service calls and the previous
            // cursor is put back at the end.
            System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            bool moved = false;

            // False both when there are no subscriptions and when the user declines, and in both
            // cases the NothingToMove message is shown.
            if (ContinueMove())
            {
                // Tomorrow at midnight, matching the date in ContinueMove so the confirmed count
                // and the moved range agree; run at 15:30 on any day, this becomes the next day at
                // 00:00.
                DateTime date =  DateTime.Now.AddDays(1).Date;
                // The source is identified by business and employee license; the target only by
                // the new employee license, as SelectedBusinessTo serves only to narrow the target
                // employee list.
                int oldBusinessLicenseId = _opusGlobal.DSControlFiller.GetBusinessLicenseIDByActorID(SelectedBusinessFrom.ID);
                int oldEmployeeLicenseId = _opusGlobal.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(SelectedEmployeeFrom.ID);
                int newEmployeeLicenseId = _opusGlobal.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(SelectedEmployeeTo.ID);

                _opusGlobal.MainWebService.UpdateSubscriptionEmployee(oldEmployeeLicenseId, oldBusinessLicenseId, date, newEmployeeLicenseId);

                moved = true;
            }

            System.Windows.Forms.Cursor.Current = oldCursor; 
            
            if (moved)
            {
                UserMessage.ShowInformation(Resources.MoveSubscriptionFromResourceView_Finished);
            }
            else
            {
                UserMessage.ShowInformation(Resources.MoveSubscriptionFromResourceView_NothingToMove);
            }
        }

        /// <summary>
        /// Counts the source employee's subscriptions from tomorrow and asks the user to confirm
        /// moving that many.
        /// </summary>
        private bool ContinueMove()
        {
            DateTime date = DateTime.Now.AddDays(1).Date;
            int oldBusinessLicenseId = _opusGlobal.DSControlFiller.GetBusinessLicenseIDByActorID(SelectedBusinessFrom.ID);
            int oldEmployeeLicenseId = _opusGlobal.DSControlFiller.GetEmployeeLicenseIDByEmployeeID(SelectedEmployeeFrom.ID);

            int subscriptinos = _opusGlobal.MainWebService.GetSuscriptionsCount(oldEmployeeLicenseId, oldBusinessLicenseId, date);

            // The && short-circuits, so the question dialog appears only when the count is above
            // zero, and the count is formatted into its text.
            return subscriptinos > 0 && UserMessage.ShowQuestion(string.Format(Resources.MoveSubscriptionFromResourceView_ContinueMoving, subscriptinos)) == DialogResult.Yes;
        }
        #endregion

        #region Methods
        /// <summary>
        /// Returns active, licensed businesses sorted by company name, keyed by ActorID; on any
        /// exception it shows the exception text and returns whatever items were added before it,
        /// possibly none.
        /// </summary>
        private ObservableCollection<CboItemOpus> GetBusinesses()
        {
            ObservableCollection<CboItemOpus> cboItem = new ObservableCollection<CboItemOpus>();
            try
            {
                var result = from r in _opusGlobal.MainWebService.GetBusinessList().Tables[0].AsEnumerable()
                             where r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")
                             orderby r.Field<string>("CompanyName")
                             select r;

                foreach (DataRow row in result)
                {
                    CboItemOpus item = new CboItemOpus((int)row["ActorID"], row["CompanyName"].ToString());
                    cboItem.Add(item);
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.ToString());
            }

            return cboItem;
        }

        /// <summary>
        /// A businessId of 0 lists every active, licensed employee; any other value filters on
        /// Business_ID, and null matches rows whose Business_ID is null.
        /// </summary>
        private ObservableCollection<CboItemOpus> GetEmployees(int? businessId = 0)
        {
            // An employee can appear in several business rows, so IDs seen are tracked and only
            // the first row's DisplayedName is used; rows (employee 5, business 1) and (employee
            // 5, business 2) give a single item for 5.
            var ids = new List<int>();

            DSControlFiller dsControl = _opusGlobal.DSControlFiller;

            ObservableCollection<CboItemOpus> cboItem = new ObservableCollection<CboItemOpus>();

            try
            {
                var result = from r in dsControl.BusinessEmployee.AsEnumerable()
                             where r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")
                             select r;

                if (businessId != 0)
                {
                    result = result.Where(r => r.Field<int?>("Business_ID") == businessId);
                }

                foreach (DSControlFiller.BusinessEmployeeRow row in result)
                {
                    int employeeId = (int)row["Employee_ID"];

                    if (!ids.Contains(employeeId))
                    {
                        ids.Add(employeeId);

                        CboItemOpus item = new CboItemOpus(employeeId, row["DisplayedName"].ToString());
                        cboItem.Add(item);
                    }
                }
            }
            catch (Exception e)
            {
                // As in GetBusinesses, errors are shown in a message box and a partial or empty
                // list is returned.
                MessageBox.Show(e.ToString());
            }

            return cboItem;
        }

        /// <summary>
        /// Collects resource IDs linked to employeeId in lnkEmployeeResource, then returns every
        /// resource that is either linked or whose ResourceTypeID equals businessId.
        /// </summary>
        private ObservableCollection<CboItemOpus> GetResources(int businessId = 0, int employeeId = 0)
        {
            var resourceIds = new List<int>();

            var result = new ObservableCollection<CboItemOpus>();

            foreach (DataRow row in this.DS.Tables["lnkEmployeeResource"].Rows)
            {
                if (employeeId == (int)row["Employee_ID"])
                {
                    resourceIds.Add((int)row["Resource_ID"]);
                }
            }

            foreach (DataRow row in this.DS.Tables["Resource"].Rows)
            {
                // A null ResourceTypeID becomes -1, so such a resource matches through the
                // employee link only, unless businessId is -1.
                int resourceTypeId = -1;
                if (row["ResourceTypeID"] != DBNull.Value)
                {
                    resourceTypeId = (int)row["ResourceTypeID"];
                }
                if (resourceIds.Contains((int)row["ResourceID"]) || businessId == resourceTypeId)
                {
                    result.Add(new CboItemOpus((int)row["ResourceID"], row["ResourceName"].ToString()));
                }
            }

            return result;
        }

        private void SetBusinessFrom(int id)
        {
            // FirstOrDefault yields null when the ID is not in the list, and assigning through the
            // property runs the setter's employee reload.
            this.SelectedBusinessFrom = BusinessesFrom.Where(e => e.ID == id).FirstOrDefault();
        }

        private void SetEmployeeFrom(int id)
        {
            // Sets null when the employee is not in the current list, which leaves MoveEnabled
            // false.
            this.SelectedEmployeeFrom = EmployeesFrom.Where(e => e.ID == id).FirstOrDefault();
        }

        private void SetBusinessTo(int id)
        {
            this.SelectedBusinessTo = BusinessesTo.Where(e => e.ID == id).FirstOrDefault();
        }

        private void SetEmployeeTo(int id)
        {
            this.SelectedEmployeeTo = EmployeesTo.Where(e => e.ID == id).FirstOrDefault();
        }
        #endregion
    }
}
