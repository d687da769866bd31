/*
 * Carries a patient id and a client Rectangle for the recall view.
 */
using System;
using System.Drawing;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenRecallEventArgs : EventArgs
    {
        public int PatientID { get; set; }
        public Rectangle RectangleClient { get; set; }
    }
}
