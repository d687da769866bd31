using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;


using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;

using OPUS.Data.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.BusinessLogic.Migrated.OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
// stands nowhere: using OPUS.Main.Reports;
using OPUS.UI.General;
// stands nowhere: using OPUS.Data.Mail;
using System.Threading.Tasks;
using System.Threading;
using System.IO.Compression;
// stands nowhere: using OPUS.Data.MasterFile;
// stands nowhere: using OPUS.Processing;
// stands nowhere: using OPUS.Processing.DynamicSchedulerOverview.Excel;
// stands nowhere: using OPUS.WebService.Scheduler;
// stands nowhere: using OPUS.WebService.Reception;
// stands nowhere: using OPUS.WebService.Patient;
// stands nowhere: using OPUS.Other.SendWealVouchers;
// stands nowhere: using OPUS.Other;
// stands nowhere: using OPUS.Data.MasterFile.Wrappers;
// stands nowhere: using OPUS.Processing.Strategies;
// stands nowhere: using OPUS.Data.MasterFile.Interfaces;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Internal Methods

        /// <summary>
        /// Returns true when any resource row linked to the active employee has this resource ID; a
        /// null data set gives false.
        /// </summary>
        internal bool IsActiveEmployeeConnectedToResource(Int32 resourceID)
        {
            bool isConnected = false;

            // The links come from the service on every call and are not cached here.
            DataSet dsEmployeeResource = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);
            if (dsEmployeeResource != null)
                foreach (DataRow drEmployeeResource in dsEmployeeResource.Tables["lnkEmployeeResource"].Rows)
                    if (resourceID == (Int32)drEmployeeResource["Resource_ID"])
                        isConnected = true;

            return isConnected;
        }




        #endregion

        #region Events

        /// <summary>
        /// Forwards the event to the FreeAppmtBlockSearched subscribers; nothing happens without
        /// subscribers.
        /// </summary>
        public void FreeAppmtBlockIsSearched(object sender, OpusSearchBookingEventArgs e)
        {
            if (FreeAppmtBlockSearched != null)
            {
                FreeAppmtBlockSearched(sender, e);
            }
        }

        public void DoFindBooking(object sender, OpusFindBookingEventArgs e)
        {
            // The scheduler is opened before FindBooking is raised, so handlers can rely on it
            // being open.
            OPUS.Global.OpusGlobal.Instance().OpenScheduler(sender, new EventArgs());
            if (FindBooking != null)
            {
                FindBooking(sender, e);
            }
        }

        public void TreatmentPriceIsSelected(object sender, OpusTreatmentPriceEventArgs e)
        {
            if (TreatmentPriceSelected != null)
            {
                TreatmentPriceSelected(sender, e);
            }
        }

        /// <summary>
        /// Returns the responsible employee of the first working hour of this resource on the same
        /// day that covers the whole span from start to end; otherwise the active employee.
        /// </summary>
        private int GetEmployeeIDForPreblock(Resource resource, DateTime bookingStart, DateTime bookingEnd, TimeSlots workingHours = null)
        {
            if (workingHours != null)
            {
                Time bookingStartAsTime = new Time(bookingStart.Hour, bookingStart.Minute);
                Time bookingEndAsTime = new Time(bookingEnd.Hour, bookingEnd.Minute);
                foreach (WorkingHour wh in workingHours)
                {
                    if (wh.Resource == resource)
                    {
                        // Only the times of day are compared, so a span passing midnight does not
                        // match a working hour.
                        if ((wh.Date.Date == bookingStart.Date) &&
                             wh.StartTime <= bookingStartAsTime &&
                             wh.EndTime >= bookingEndAsTime)
                        {
                            return wh.RespEmployeeID;
                        }
                    }
                }
            }
            return OpusGlobal.Instance().ActiveEmployee.ActorID;
        }


        #endregion Events
    }
}
