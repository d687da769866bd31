/*
 * Declares the scheduler form's delegate types for drag, drop, mouse, grid and general events, and
 * forwards a column-header double-click on the grid to the OpenPlannerNote callback, sending any
 * exception to the base form's error handling.
 */
namespace OPUS.UI.Scheduler
{
    using System;
    using System.Windows.Forms;
    using Infragistics.UltraChart.Core.Layout;
    using Infragistics.UltraChart.Resources.Appearance;
    using Infragistics.Win;
    using Infragistics.Win.UltraWinEditors;
    using Infragistics.Win.UltraWinGrid;
    using OPUS.UI.General;

    public partial class frmScheduler : frmBase
    {
        /// <summary>
        /// Handles the DoubleClickInColumnHeader event of the opusAppGrid control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="OpusAppMouseEventArgs"/> instance containing the event data.</param>
        private void opusAppGrid_DoubleClickInColumnHeader(object sender, OpusAppMouseEventArgs e)
        {
            try
            {
                // Sender and event data pass through unchanged, so the callback sees the grid as
                // the source.
                OpenPlannerNote.Invoke(sender, e);
            }
            catch (Exception ex)
            {
                // The exception goes to the base form instead of escaping the event handler.
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Unlike the other delegates here, this one returns a bool to its caller.
        /// </summary>
        public delegate bool OpusOpenNewBookingDelegate(object sender);
        public delegate void OpusAppDragEventHandler(object sender, OpusAppDragEventArgs e);
        public delegate void OpusAppMouseEventHandler(object sender, OpusAppMouseEventArgs e);
        public delegate void OpusAppEventHandler(object sender, OpusAppEventArgs e);
        public delegate void OpusAppGridEventHandler(object sender, OpusAppGridEventArgs e);
        public delegate void OpusAppDropEventHandler(object sender, OpusAppDropEventArgs e);
        /// <summary>
        /// Takes the same OpusAppDropEventArgs as OpusAppDropEventHandler.
        /// </summary>
        public delegate void OpusAppDragFromOutsideEventHandler(object sender, OpusAppDropEventArgs e);
    }
}
