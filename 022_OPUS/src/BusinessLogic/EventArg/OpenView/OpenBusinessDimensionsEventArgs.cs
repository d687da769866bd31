/*
 * Carries a business id from the constructor; Aborted starts false and a handler may set it.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenBusinessDimensionsEventArgs : EventArgs
    {
        public int BusinessID;
        public bool Aborted;

        public OpenBusinessDimensionsEventArgs(int businessID)
        {
            this.BusinessID = businessID;
        }
    }
}
