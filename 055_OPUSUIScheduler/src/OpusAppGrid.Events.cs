// The appointment grid's events, their delegates and event arguments. OpusAppGrid raises them (the names and arguments of its raise sites), and
// frmScheduler, frmBooking and SchedulerUI handle them.
using System;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid
    {
        public delegate void OpusAppMouseEvent(object sender, OpusAppMouseEventArgs e);
        public delegate void OpusAppGridSelectionChanged(object sender, OpusAppGridEventArgs e);
        public delegate void OpusAppDrag(object sender, OpusAppDragEventArgs e);
        public delegate void OpusAppDrop(object sender, OpusAppDropEventArgs e);
        public delegate void OpusAppDragFromOutside(object sender, OpusAppDropEventArgs e);
        public delegate void OpusAppNavigate(object sender, OpusAppNavigateEventArgs e);
        /// <summary>
        /// The shown events using this delegate are a virtual slot's double click and a finished
        /// text edit, not a right click.
        /// </summary>
        public delegate void RightMouseClickInTimeAreaEventHandler(object sender, OpusAppEventArgs e);

        /// <summary>
        /// DoTimeSlotSelected raises this only when a handler is attached, then calls GoToTimeSlot,
        /// so handlers see the slot before the grid scrolls it into view.
        /// </summary>
        public event OpusAppMouseEvent TimeSlotSelected;
        public event OpusAppMouseEvent DoubleClickInColumnHeader;
        public event OpusAppMouseEvent MouseDownInGridArea;
        public event OpusAppMouseEvent MouseUpInAppHeader;
        public event OpusAppMouseEvent MouseUpInColumnHeader;
        public event OpusAppMouseEvent MouseUpInGridArea;
        /// <summary>
        /// These three use the plain WinForms MouseEventHandler, so handlers get MouseEventArgs
        /// instead of the grid's own argument types.
        /// </summary>
        public event MouseEventHandler MouseUpInTimeArea;
        public event MouseEventHandler MouseDownInTimeArea;
        public event MouseEventHandler MouseDownInAppHeader;
        /// <summary>
        /// It shares the selection-changed delegate, so a double click hands handlers
        /// OpusAppGridEventArgs.
        /// </summary>
        public event OpusAppGridSelectionChanged DoubleClickInGridArea;
        public event OpusAppGridSelectionChanged GridSelectionChanged;
        public event OpusAppNavigate NavigateOutsideOfCurrentSelection;
        public event RightMouseClickInTimeAreaEventHandler TimeSlotDoubleClickVirtualTimeSlot;
        public event RightMouseClickInTimeAreaEventHandler TimeSlotTextEditCompleted;
        /// <summary>
        /// These four share one delegate and argument type.
        /// </summary>
        public event OpusAppDrag TimeSlotBeforeDragDrop;
        public event OpusAppDrag TimeSlotBeforeResize;
        public event OpusAppDrag TimeSlotDragOver;
        public event OpusAppDrag TimeSlotResizing;
        public event OpusAppDrop TimeSlotDragCompleted;
        /// <summary>
        /// Drops from outside carry OpusAppDropEventArgs, like in-grid drops; the grid keeps a
        /// public instance built with DragType.dtOutsideBooking.
        /// </summary>
        public event OpusAppDragFromOutside TimeSlotDragOutsideCompleted;
        public event OpusAppDragFromOutside TimeSlotDragOverOutside;
    }
}
