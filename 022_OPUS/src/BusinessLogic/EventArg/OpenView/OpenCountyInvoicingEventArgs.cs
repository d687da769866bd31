/*
 * Carries no data of its own; only the argument type identifies the event.
 */
using System;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenCountyInvoicingEventArgs : EventArgs
    {
    }
}
