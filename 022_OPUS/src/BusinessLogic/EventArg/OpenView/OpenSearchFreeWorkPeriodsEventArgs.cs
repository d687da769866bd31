/*
 * Carries a booking and a UI object, both typed only as object.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenSearchFreeWorkPeriodsEventArgs : EventArgs
    {
        public object Booking { get; set; }
        public object objUI { get; set; }
    }
}
