/*
 * Passes a DataSet in through the constructor; UserID and UserName are settable for a handler to
 * fill.
 */
using System.Data;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    public class OpenChoosePKIUserEventArgs : EventArgs
    {
        public DataSet ds;

        public OpenChoosePKIUserEventArgs(DataSet ds)
        {
            this.ds = ds;
        }

        public int UserID { get; set; }

        public string UserName { get; set; }
    }
}
