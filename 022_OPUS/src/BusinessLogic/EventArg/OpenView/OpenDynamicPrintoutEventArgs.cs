/*
 * Carries which DynamicPrintouts value to open and an integer ID.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenDynamicPrintoutEventArgs : EventArgs
    {
        public DynamicPrintouts Printout { get; set; }

        public int ID { get; set; }
    }
}
