// The delete of the list's context menu and its Delete button.
using System;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class frmWatchList
    {
        // Removes the row's entry from the waiting list. A planned-treatment entry asks first whether its pending
        // treatments (the Journal lines in state 'P') go too (_resMsgDeletePlannedTreatments, set by Translate).
        private void DeleteWaitingList(UltraGridRow row)
        {
            bool deleteRecord = false;
            if (Convert.ToByte(row.Cells["GhostType"].Value) == (byte)eWatchList.PlannedTreatment)
                deleteRecord = UserMessage.ShowQuestion(this, _resMsgDeletePlannedTreatments) == DialogResult.Yes;
            OpusGlobal.Instance().SchedulerWebService.DeleteFromWaitingList((int)row.Cells["GhostBookingID"].Value, deleteRecord);
        }
    }
}
