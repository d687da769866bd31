using System;
using System.Windows.Forms;
using Opus.Common.Base;
using OPUS.UtilityDialog;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Manager;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    /// <summary>
    /// Has no fields; raising the event alone asks for the move-subscription view.
    /// </summary>
    public class OpenMoveSubscriptionFromResourceEventArgs : EventArgs
    {
    }
}
