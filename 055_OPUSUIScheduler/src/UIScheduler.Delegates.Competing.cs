using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using OPUS.UI.Scheduler.SchedulerControl;
using OPUS.UI.Scheduler.SchedulerControl.Components;
using OPUS.UI.Scheduler.SchedulerControl.Structures;
using OPUS.UI.General;
using OPUS.UI.General.UtilityControl;
using OPUS.BusinessLogic;

namespace OPUS.UI.Scheduler
{
    #region UIScheduler

    public partial class UIScheduler : BaseUI
    {
        #region event handling

        /// <summary>
        /// This event handler is a dummy handler, for ghost list updating background coordination.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public delegate void OpusGhostListEventHandler(object sender, OpusGhostListEventArgs e);

        /// <summary>
        /// This event handler is a dummy handler, for ghost list updating background coordination.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public delegate void OpusGhostListItemEventHandler(object sender, OpusGhostListItemEventArgs e);

        /// <summary>
        /// This event handler is for idenfication during the updating of treatment price (traversing tree).
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public delegate void OpusTreatmentPriceEventHandler(object sender, OpusTreatmentPriceEventArgs e);

        /// <summary>
        /// This event handler is for idenfication during the updating of booking.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public delegate void OpusFindBookingEventHandler(object sender, OpusFindBookingEventArgs e);

        /// <summary>
        /// This event handler is for idenfication during the deleting of booking.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public delegate bool OpusSearchBookingEventHandler(object sender,OpusSearchBookingEventArgs e);

        #endregion event handling

        #region timeslots
        //Creates blocks of time according to slot duration, that are bound in BookingResourcePanels
        private async Task<TimeSlots> CreateTimeSlots(DateTime startTime, DateTime endTime, int slotDuration)
        {
            // Slots cover the half-open range [startTime, endTime), so a slot begins before
            // endTime but may run past it. If startTime is not before endTime the result is an
            // empty TimeSlots. slotDuration must be positive, or the loop never ends.
            DateTime temp_start;
            TimeSlots tempResult = new TimeSlots();
            List<Task<TimeSlot>> tasks = new List<Task<TimeSlot>>();
            temp_start = startTime;
            while (temp_start < endTime)
            {
                // The start time goes in as the task state rather than being captured, because
                // temp_start changes on each pass and a captured variable could be read after it
                // has moved on.
                tasks.Add(Task<TimeSlot>.Factory.StartNew((time) => new TimeSlot((DateTime)time), temp_start));
                // Example: 08:00 to 09:00 with 20 minutes gives slots at 08:00, 08:20 and 08:40;
                // with 25 minutes it gives 08:00, 08:25 and 08:50, and the last slot runs past
                // 09:00.
                temp_start = temp_start.AddMinutes(slotDuration);
            }

            // WhenAll returns results in the order the tasks were added, not the order they
            // finish, so the slots are appended in time order.
            TimeSlot[] timeSlots = await TaskEx.WhenAll(tasks.ToArray());
            foreach (TimeSlot t in timeSlots)
                tempResult.AddLast(t);
            return tempResult;
        }

        #endregion
    }

    #endregion UIScheduler

}
