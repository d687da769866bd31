/*
 * Carries a single System.Drawing.Size value in the property named size.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;
    using System.Drawing;

    public class OpenMessageCentralEventArgs : EventArgs
    {
        public Size size { get; set; }
    }
}
