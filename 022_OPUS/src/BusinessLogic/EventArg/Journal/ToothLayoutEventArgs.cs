/*
 * Extends ToothEventArgs with a layout value named view, which the inherited reflective ToString
 * also prints.
 */
using OPUS.BusinessLogic.Enums.Journal;

namespace OPUS.BusinessLogic.EventArg.Journal
{
    public class ToothLayoutEventArgs : ToothEventArgs
    {
        public ToothLayoutEnum view { get; set; }
    }
}
