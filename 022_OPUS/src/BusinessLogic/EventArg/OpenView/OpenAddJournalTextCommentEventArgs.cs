/*
 * Carries a single record id, Record_ID, for the journal text comment event.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenAddJournalTextCommentEventArgs : EventArgs
    {
        public int Record_ID { get; set; }
    }
}
