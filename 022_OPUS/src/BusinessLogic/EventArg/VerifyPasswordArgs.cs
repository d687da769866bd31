/*
 * Carries a journal id and a PasswordVerified flag that a handler can set.
 */
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class VerifyPasswordArgs : EventArgs
    {
        public int JournalSBID { get; set; }
        public bool PasswordVerified { get; set; }
    }
}
