// Opened by frmOPUS.OpenWaitingList (Patient > Waiting list) and OpusGlobal's OpenWaitingListPatient: the active
// patient's entries on the waiting lists (the ghost bookings), fetched as the appointment book's waiting-list panel
// fetches them (055's SchedulerUI.GetWaitingList: the active clinic's entries, with their pride strings from the scheduler
// facade). A double-click on an entry opens its note (055's frmWaitingListNote, as the watch list does) and reads the
// list again. Opened as a child window or, when asked, as a dialog. Layout: the grid and Close.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Scheduler;

namespace OPUS.Main
{
    public class frmWaitingListPatient : frmBase
    {
        private readonly UIScheduler _ui;
        private readonly DataGridView gridWaitingList = new DataGridView();
        private readonly OpusButton cmdClose = new OpusButton();

        public frmWaitingListPatient(UIScheduler ui)
        {
            _ui = ui;
            Text = Properties.Resources.ResText_WaitingList;
            gridWaitingList.Dock = DockStyle.Fill;
            gridWaitingList.ReadOnly = true;
            gridWaitingList.AllowUserToAddRows = false;
            gridWaitingList.AllowUserToDeleteRows = false;
            gridWaitingList.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            gridWaitingList.CellDoubleClick += gridWaitingList_CellDoubleClick;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(gridWaitingList);
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
            LoadWaitingList();
        }

        private void LoadWaitingList()
        {
            OpusGlobal global = OpusGlobal.Instance();
            DataSet ds = global.SchedulerWebService.GetGhostBookingDynamic(WaitingListDataSelection.OnlyForProvidingResource,
                global.ActiveBusiness.ActorID, 0, global.ActiveCustomer.ActorID, showPatientAccompanyingPerson: false);
            ds = _ui.CreatePrideStringOnGhostBookingDataSets(ds);
            gridWaitingList.DataSource = ds.Tables["GhostBooking"].DefaultView;
        }

        private void gridWaitingList_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                if (e.RowIndex < 0 || !(gridWaitingList.Rows[e.RowIndex].DataBoundItem is DataRowView))
                    return;
                DataRow row = ((DataRowView)gridWaitingList.Rows[e.RowIndex].DataBoundItem).Row;
                using (frmWaitingListNote note = new frmWaitingListNote((int)row["GhostBookingID"], row["Notes"].ToString()))
                {
                    note.ShowDialog(this);
                }
                LoadWaitingList();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
