/*
 * Carries no data of its own; only the argument type identifies the event.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    public class OpenDeviationsHistoryEventArgs : EventArgs
    {
    }
}
