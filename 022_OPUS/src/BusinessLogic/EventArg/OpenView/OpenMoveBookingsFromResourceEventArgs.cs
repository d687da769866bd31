/*
 * Carries no data of its own; only the argument type identifies the event.
 */
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenMoveBookingsFromResourceEventArgs : EventArgs
    {
    }
}
