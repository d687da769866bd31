/*
 * Takes a show-connected-to flag and an actor id in; ConnectedTo, Result and ActorGroupTable are
 * settable for a handler to fill.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Windows.Forms;

    public class OpenPatientCategoryEventArgs : EventArgs
    {
        public bool ShowConnectedTo { get; set; }
        public int ActorID { get; set; }
        /// <summary>
        /// The constructor does not create this list, so it stays null until someone assigns it.
        /// </summary>
        public List<int> ConnectedTo { get; set; }

        public DialogResult Result { get; set; }

        public DataTable ActorGroupTable { get; set; }

        public OpenPatientCategoryEventArgs(bool showConnectedTo, int actorID)
        {
            this.ShowConnectedTo = showConnectedTo;
            this.ActorID = actorID;
        }
    }
}
