/*
 * Delegate signatures nested in UIScheduler, one for each typed argument class, covering ghost
 * list, ghost list item, treatment price, and finding and searching bookings.
 */
using OPUS.BusinessLogic;
using OPUS.UI.General;
using System;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Delegates and Events

        public delegate void OpusGhostListEventHandler(Object sender, OpusGhostListEventArgs e);
        public delegate void OpusGhostListItemEventHandler(Object sender, OpusGhostListItemEventArgs e);
        public delegate void OpusTreatmentPriceEventHandler(Object sender, OpusTreatmentPriceEventArgs e);
        public delegate void OpusFindBookingEventHandler(Object sender, OpusFindBookingEventArgs e);
        /// <summary>
        /// Only this signature returns bool, giving the caller a result; with several handlers
        /// attached, invoking it yields the last handler's return value.
        /// </summary>
        public delegate bool OpusSearchBookingEventHandler(Object sender, OpusSearchBookingEventArgs e);
        

        #endregion
    }
}
