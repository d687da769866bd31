/*
 * Carries no data of its own; only the argument type identifies the event.
 */
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenPatientBalanceReportEventArgs : EventArgs
    {
    }
}
