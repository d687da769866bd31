/*
 * Carries no data of its own; only the argument type identifies the event.
 */
using OPUS.BusinessLogic.Controllers;
using System;
using System.Windows.Forms;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenRemittanceLetterToPatientEventArgs : EventArgs
    {
    }
}
