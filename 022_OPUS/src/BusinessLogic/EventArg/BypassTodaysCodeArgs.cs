/*
 * Holds a reason text and a Verified flag that a handler can set on the shared instance.
 */
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class BypassTodaysCodeArgs : EventArgs
    {
        public string ReasonText { get; set; }
        public bool Verified { get; set; }
    }
}
