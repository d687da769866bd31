using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    /// <summary>
    /// Tells the statistics view whether it was started from Elderix.
    /// </summary>
    public class OpenEconomicScedularStatisticsEventArgs : EventArgs
    {
        public bool IsStartedFromElderix { get; set; }
    }
}
