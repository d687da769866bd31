// The appointment grid's event arguments. OpusAppGrid raises them (the arguments of its raise sites), and frmScheduler, frmBooking and SchedulerUI read them.
using System;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    /// <summary>A time slot of the grid (edited, double-clicked copy).</summary>
    public class OpusAppEventArgs : EventArgs
    {
        public OpusAppEventArgs(TimeSlot timeSlot)
        {
            TimeSlot = timeSlot;
        }

        public TimeSlot TimeSlot { get; set; }
    }

    /// <summary>A mouse event over the grid: the time slot under the mouse (or none) and its column.</summary>
    public class OpusAppMouseEventArgs : MouseEventArgs
    {
        public OpusAppMouseEventArgs(TimeSlot timeSlot, Column column, MouseEventArgs e)
            : base(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        {
            TimeSlot = timeSlot;
            Column = column;
        }

        public TimeSlot TimeSlot { get; set; }
        public Column Column { get; set; }
    }

    /// <summary>A time slot being dragged or resized over a column; a handler may cancel it.</summary>
    public class OpusAppDragEventArgs : EventArgs
    {
        public OpusAppDragEventArgs(TimeSlot timeSlot, Column column, KeyEventArgs keys)
        {
            TimeSlot = timeSlot;
            Column = column;
            Keys = keys;
        }

        public TimeSlot TimeSlot { get; set; }
        public Column Column { get; set; }
        public KeyEventArgs Keys { get; set; }
        public bool Cancel { get; set; }

        /// <summary>Control held down: the drag copies.</summary>
        public bool Control
        {
            get { return Keys != null && Keys.Control; }
        }
    }

    /// <summary>A time slot dropped on a cell: the one dragged from (original) and the one dropped.</summary>
    public class OpusAppDropEventArgs : EventArgs
    {
        public OpusAppDropEventArgs(DragType dragType, TimeSlot originalTimeSlot, TimeSlot droppedTimeSlot, Cell droppedOnCell)
        {
            DragType = dragType;
            OriginalTimeSlot = originalTimeSlot;
            DroppedTimeSlot = droppedTimeSlot;
            DroppedOnCell = droppedOnCell;
        }

        public DragType DragType { get; set; }
        public TimeSlot OriginalTimeSlot { get; set; }
        public TimeSlot DroppedTimeSlot { get; set; }
        public System.Windows.Forms.DragDropEffects DragDropEffects { get; set; }
        public Cell DroppedOnCell { get; set; }
        public Column OriginalColumn { get; set; }
        public int OriginalEmployeeID { get; set; }
        public int OriginalBusinessID { get; set; }
        public bool IsAllDay { get; set; }
        public bool Cancel { get; set; }
    }

    /// <summary>A selection of cells from StartCell to EndCell; OpenNewBooking when it opens a new booking.</summary>
    public class OpusAppGridEventArgs : EventArgs
    {
        public OpusAppGridEventArgs(Cell startCell, Cell endCell)
        {
            StartCell = startCell;
            EndCell = endCell;
        }

        public OpusAppGridEventArgs(Cell startCell, Cell endCell, bool openNewBooking)
            : this(startCell, endCell)
        {
            OpenNewBooking = openNewBooking;
        }

        public Cell StartCell { get; set; }
        public Cell EndCell { get; set; }
        public bool OpenNewBooking { get; set; }
    }

    /// <summary>A move past the shown days: one day or a whole screen, left or right.</summary>
    public class OpusAppNavigateEventArgs : EventArgs
    {
        public enum enumOpusAppNavigate
        {
            NavOneDay_Left,
            NavOneDay_Right,
            NavFullScreen_Left,
            NavFullScreen_Right
        }

        public OpusAppNavigateEventArgs(enumOpusAppNavigate navigate)
        {
            Navigate = navigate;
        }

        public enumOpusAppNavigate Navigate { get; set; }
    }
}
