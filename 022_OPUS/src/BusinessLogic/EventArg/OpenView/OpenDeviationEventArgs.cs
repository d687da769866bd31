/*
 * Takes a record id; Saved, DeviationGUID and DeviationText start as false, Guid.Empty and null
 * for a handler to fill.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenDeviationEventArgs:EventArgs
    {
        public int RecordID { get; set; }
        public bool Saved { get; set; }
        public Guid DeviationGUID { get; set; }
        public string DeviationText { get; set; }

        public OpenDeviationEventArgs(int recordID)
        {
            RecordID = recordID;
        }

    }
}
