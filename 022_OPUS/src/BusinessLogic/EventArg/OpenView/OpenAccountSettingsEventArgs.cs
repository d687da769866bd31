/*
 * Carries a business id, passed to the constructor and kept in a public field that stays writable.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenAccountSettingsEventArgs : EventArgs
    {
        public int BusinessID;
        public OpenAccountSettingsEventArgs(int businessID)
        {
            BusinessID = businessID;
        }
    }
}
