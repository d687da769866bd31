/*
 * Carries a business id, given to the constructor and kept in a settable property.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenBusinessResourceEventArgs : EventArgs
    {
        public OpenBusinessResourceEventArgs(int businessID)
        {
            BusinessID = businessID;
        }
        public int BusinessID { get; set; }
    }
}
