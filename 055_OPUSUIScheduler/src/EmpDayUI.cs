/*
 * Shows a one-day schedule grid for the globally active employee, from 7:00 to 17:00, with a
 * single "Personal" resource. The constructor builds the form, subscribes to active-employee
 * changes and toolbar clicks, and sets the grid to today. Display shows the form and loads
 * bookings and working hours through the shared UIScheduler. Refreshes rebuild resources and the
 * employee ID but keep the dates, then reload. Dispose unsubscribes from the global event.
 */
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    internal class EmpDayUI : BaseUI
    {
        private UIScheduler _objUI;
        private OpusAppGrid _appGrid;

        protected EmpDayUI()
        {
            // Dummy method added to prevent a non-constructor instantiation
        }

        public EmpDayUI(UIScheduler objUI)
        {
            _objUI = objUI;
            // The form must exist before InitializeComponent, which reads frmEmpDay and _appGrid.
            frmEmpDay = new frmEmpDay();
            _appGrid = frmEmpDay.opusAppGrid1;
            InitializeComponent();
        }

        protected internal UIScheduler objUI
        {
            get { return _objUI; }
            set { _objUI = value; }
        }

        protected internal new frmEmpDay frmEmpDay
        {
            get
            {
                // The cast throws if frm holds any other form type.
                return (frmEmpDay) frm;
            }
            set { frm = value; }
        }

        public void Display()
        {
            frmEmpDay.Top = 0;
            frmEmpDay.Show();
            PopulateGrid();
        }

        public void Dispose()
        {
            // The global singleton holds this handler, so skipping this keeps the object alive and
            // calls it after the form is disposed.
            OpusGlobal.Instance().ActiveEmployeeChanged -= ActiveEmployeeChanged;
            frmEmpDay.Dispose();
        }

        private void InitializeComponent()
        {
            OpusGlobal.Instance().ActiveEmployeeChanged += ActiveEmployeeChanged;

            frmEmpDay.ToolBar_ButtonClick += ToolBar_ButtonClick;
  
            _appGrid.BackColor = System.Drawing.Color.Transparent;
            _appGrid.MinRow = new Time(7,0);
            _appGrid.MaxRow = new Time(17,0);
            _appGrid.RowHeight = eRowHeight.height2;
            
            InitGrid(true);
            _appGrid.Refresh();
        }

        private void InitGrid(bool initDates)
        {
            // Passing false keeps whatever dates the grid already shows.
            if (initDates)
            {
                var dates = new Dates();
                dates.Add(new DateToDisplay(DateTime.Today));
                _appGrid.Dates = dates;
            }

            var resources = new Resources();
            resources.Add(objUI.resources["Personal"].Name, objUI.resources["Personal"]);
            _appGrid.Resources = resources;
            // This is read on every call, so a refresh picks up a newly active employee.
            _appGrid.EmployeeID = OpusGlobal.Instance().ActiveEmployee.ActorID;
        }

        private void Refresh_Click(object sender, EventArgs e)
        {
            InitGrid(false);
            PopulateGrid();
        }

        private void PopulateGrid()
        {
            PopulateBookings(true,true);
        }

        private void ToolBar_ButtonClick(object sender, ToolBarButtonClickEventArgs e)
        {
            switch (((string)e.Button.Tag))
            {
                case "cmdShowTimeLine":
                    _appGrid.DisplayTimeLine = !_appGrid.DisplayTimeLine;
                    // Keeps the button's pushed look in step with the timeline setting.
                    e.Button.Pushed = _appGrid.DisplayTimeLine;
                    _appGrid.Refresh();
                    break;
                case "cmdRefresh":
                    InitGrid(false);
                    PopulateGrid();
                    break;
            }
        }

        private void PopulateBookings(bool renewData,bool repopulateBookings)
        {

            // Clears the previous timeslots and working hours so entries from an earlier load or
            // employee don't stay visible.
            foreach (Column c in _appGrid.Columns)
            {
                c.Timeslots.Clear();
                c.WorkingHours.Clear();
            }

            // A true result from the database load forces the bookings to be repopulated, whatever
            // the caller passed.
            if (objUI.GetBookingsWorkingHoursFromDBEmployeeDay())
            {
                repopulateBookings = true;
            }

            _appGrid.Bookings = objUI.ConvertDataToBookings(objUI.dsSchedulerBooking,
                                                    _appGrid.Columns, 
                                                    renewData,repopulateBookings,true,true,
                                                    frmEmpDay);
            _appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, renewData,repopulateBookings,eWorkingHourStatus.Practice,frmEmpDay);
            // The new bookings and working hours appear in the columns only after this rebind.
            _appGrid.RebindDataToColumns();
        }

        private void ActiveEmployeeChanged(object sender, EventArgs e)
        {
         // Errors are sent to HandleError so they don't spread back to whatever raised the global
         // event.
         try  
         {
            Refresh_Click(sender,e);
         }
         catch(Exception ex)
         {
            HandleError(ex);
         }           
        }
    }
}
