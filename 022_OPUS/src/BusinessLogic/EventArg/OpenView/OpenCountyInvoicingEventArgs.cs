using System;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Manager;
using Opus.Common.Base;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    /// <summary>
    /// Has no fields; raising the event alone opens county invoicing.
    /// </summary>
    public class OpenCountyInvoicingEventArgs : EventArgs
    {
    }
}
