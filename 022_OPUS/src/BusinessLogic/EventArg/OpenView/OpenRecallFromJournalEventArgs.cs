/*
 * Carries a DataSet and a data member name, two postage flags, and header and message texts; with
 * no constructor, all start at defaults.
 */
using System;
using System.Data;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenRecallFromJournalEventArgs : EventArgs
    {
        public DataSet ds { get; set; }
        public string dataMember { get; set; }
        public bool postageLetter { get; set; }
        public bool postagePaid { get; set; }
        public string headerText { get; set; }
        public string messageText { get; set; }
    }
}
