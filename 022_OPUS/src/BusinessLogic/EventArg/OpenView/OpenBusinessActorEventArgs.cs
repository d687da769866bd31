/*
 * Carries a business id, passed to the constructor and stored in a public field.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenBusinessActorEventArgs : EventArgs
    {
        public int BusinessID;

        public OpenBusinessActorEventArgs(int businessID)
        {
            BusinessID = businessID;
        }
    }
}
