/*
 * Carries one flag, OpenSettings, which stays false unless the raiser sets it.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenPediatricStatisticsEventArgs : EventArgs
    {
        public bool OpenSettings { get; set; }
    }
}
