/*
 * Base event data for journal events, carrying only the journal Mode; ToothEventArgs derives from
 * it.
 */
using System;
using OPUS.BusinessLogic.Enums.Journal;

namespace OPUS.BusinessLogic.EventArg.Journal
{
    public class JournalEventArgs : EventArgs
    {
        public JournalModeEnum Mode { get; set; }
    }
}
