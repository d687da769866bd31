/*
 * Carries which ModelListType list to show; the constructor sets it, and the setter stays public
 * afterwards.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;
    public class OpenBookingModelAndPreblockListEventArgs : EventArgs
    {
        public OpenBookingModelAndPreblockListEventArgs(ModelListType type)
        {
            this.SelectedListType = type;
        }

        public ModelListType SelectedListType { get; set; }
    }
}
