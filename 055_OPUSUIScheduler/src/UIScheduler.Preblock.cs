// The book's preblock menu (SchedulerUI's DeletePreblock_Click, DeletePreblockSerie_Click and RepeatPreBlock): deleting one preblock, or the series it belongs to; repeating it.
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Scheduler;
using OPUS.Global;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Repeats the preblock on the chosen weekdays of a period, as RepeatBooking repeats a booking: frmRepeatBooking
        /// copies the preblock's row with its links (Parent_PreblockID the preblock) and saves the book's preblocks.
        /// </summary>
        internal void RepeatPreBlock(Form _parentForm, UIScheduler _objUI, PreBlock _preBlock)
        {
            new frmRepeatBooking(_parentForm, _objUI, _preBlock).ShowDialog();
        }

        /// <summary>
        /// Deletes the preblock: its row of the book's fetched preblocks (or, when the book has not fetched it, its row
        /// fetched by ID) is deleted and saved, as DeleteWorkingHour deletes a work period; then the book is shown anew.
        /// </summary>
        internal void DeletePreblock(Form parentForm, PreBlock preblock)
        {
            if (preblock == null || preblock.ID <= 0)
                return;

            DataSet ds = _dsPreblock;
            DataRow[] rows = ds == null ? new DataRow[0] : ds.Tables["Preblock"].Select("PreblockID = " + preblock.ID);
            if (rows.Length == 0)
            {
                ds = OpusGlobal.Instance().SchedulerWebService.GetPreblockDynamicByID(PreblockDataSelection.BasicData, preblock.ID);
                rows = ds.Tables["Preblock"].Select("PreblockID = " + preblock.ID);
            }
            foreach (DataRow row in rows)
                row.Delete();

            SavePreblockDynamic(ds);
            RefreshAppointments(parentForm);
        }

        /// <summary>
        /// Deletes the series of the preblock: the series is named by its first preblock (the parent of the repeated ones,
        /// Parent_PreblockID); the service deletes that preblock and its repeats that have not started yet.
        /// </summary>
        internal void DeletePreblockSerie(Form parentForm, PreBlock preblock)
        {
            if (preblock == null || preblock.ID <= 0)
                return;

            long serieID = preblock.Parent_PreblockID > 0 ? preblock.Parent_PreblockID : preblock.ID;
            OpusGlobal.Instance().SchedulerWebService.DeletePreblockSerie(serieID);
            RefreshAppointments(parentForm);
        }
    }
}
