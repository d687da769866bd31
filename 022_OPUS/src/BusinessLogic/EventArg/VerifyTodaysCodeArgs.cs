/*
 * Carries one flag, TodaysCodeVerified, which stays false unless it is set.
 */
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class VerifyTodaysCodeArgs : EventArgs
    {
        public bool TodaysCodeVerified { get; set; }
    }
}
