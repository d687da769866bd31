/*
 * Drives the grid's drag-and-drop through reflection. It calls the grid's non-public OnDragEnter,
 * OnDragOver and OnDragDrop in that order, passing the same DragEventArgs to each, so the effect
 * chosen while dragging is the one the drop reads. Non-public fields and properties then show
 * where the booking landed, and a TimeSlotDragCompleted handler shows what the book was given.
 * Both tests build a 600 by 400 grid with one chair and two days, so column index 1 is the second
 * day.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class GridDragTests
    {
        /// <summary>
        /// Instance members of any visibility; every reflection lookup here uses it so private
        /// fields such as _dragType resolve.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        /// <summary>
        /// Reads an instance property by name and unboxes it as int. A missing property makes
        /// GetProperty return null and the call throw NullReferenceException; a non-int value
        /// throws InvalidCastException.
        /// </summary>
        static int Get(object o, string name)
        {
            return (int)o.GetType().GetProperty(name, Any).GetValue(o);
        }

        // A booking dragged in the grid (OnDragOver) goes to the column and five-minute row under the pointer, and its
        // periods go along with their gaps; dropped (OnDragDrop), it is handed to the book (TimeSlotDragCompleted) as a
        // move onto the new day and chair, which the book then saves (CompleteMovement, MoveBookingTests).
        [Fact]
        public void ADraggedBookingMovesToTheCellUnderThePointerWithItsPeriods()
        {
            DateTime day = new DateTime(2026, 3, 4);
            OpusAppGrid grid = new OpusAppGrid();
            // A fixed size gives the grid's column area and column rectangles real extent before
            // they are read below.
            grid.Size = new Size(600, 400);
            Resource chair = new Resource(7, "Chair", "Chair 1", "", "");
            Resources resources = new Resources();
            resources.Add("7", chair);
            Dates dates = new Dates();
            dates.Add(new DateToDisplay(day));
            // Two days and one chair give two columns, and index 1 is the next day, which the
            // drop's date check relies on.
            dates.Add(new DateToDisplay(day.AddDays(1)));
            grid.Resources = resources;
            grid.Dates = dates;

            Booking booking = new Booking(null, null, 0, 5, 1, 9, 0, 30, "", "", "", "", Color.White, true, "");
            booking.Date = day.AddHours(9);
            booking.Resource = chair;
            booking.Periods.Add(new Period(1, booking, 9, 0, 20, ePosition.pos1, "", Color.White, ePride.Dentist));
            booking.Periods.Add(new Period(2, booking, 9, 20, 10, ePosition.pos1, "", Color.White, ePride.Helper));
            grid.Bookings.Add(booking, false);
            grid.SwitchTimeSlotView();
            // Set by hand so the drag counts as one of a booking already in the grid; the second
            // test leaves this field alone and lets OnDragEnter decide.
            typeof(OpusAppGrid).GetField("_dragType", Any).SetValue(grid, DragType.dtBooking);

            Rectangle area = (Rectangle)typeof(OpusAppGrid).GetField("_rectColumnArea", Any).GetValue(grid);
            Rectangle column = (Rectangle)grid.Columns[1].GetType().GetProperty("Rect", Any).GetValue(grid.Columns[1]);
            // Five pixels inside column 1's left edge and halfway down the column area, so the
            // point lies in the second day's column. For example, an area at Y 20 with height 300
            // gives Y 170.
            Point target = new Point(column.X + 5, area.Y + area.Height / 2);
            // The expected cell is read from the same client point before the drag, so the row
            // checks below compare against the grid's own mapping.
            Cell cell = (Cell)typeof(OpusAppGrid).GetMethod("GetCellFromCordinats", Any).Invoke(grid, new object[] { target.X, target.Y, false });
            // DragEventArgs carries screen coordinates, so the client point is converted here.
            Point screen = grid.PointToScreen(target);
            // Key state 0 means no modifier keys, and Move is the only allowed effect, so Move is
            // the only effect that can be chosen.
            var drag = new DragEventArgs(new DataObject(booking), 0, screen.X, screen.Y, DragDropEffects.Move, DragDropEffects.None);
            typeof(OpusAppGrid).GetMethod("OnDragEnter", Any).Invoke(grid, new object[] { drag });
            typeof(OpusAppGrid).GetMethod("OnDragOver", Any).Invoke(grid, new object[] { drag });

            Assert.Equal(DragDropEffects.Move, drag.Effect);
            Assert.Equal(1, Get(booking, "Col"));
            // Rows are five-minute steps, so RowStart is the row times 5; row 20, for example,
            // gives 100.
            Assert.Equal(cell.FiveMinRow * 5, Get(booking, "RowStart"));
            Assert.Equal(30, booking.Duration);
            // The periods keep their offsets from the booking's start: 0 and 20 minutes, since the
            // first period lasts 20.
            Assert.Equal(new[] { cell.FiveMinRow * 5, cell.FiveMinRow * 5 + 20 }, booking.Periods.Cast<Period>().Select(p => Get(p, "RowStart")));
            Assert.Equal(new[] { 20, 10 }, booking.Periods.Cast<Period>().Select(p => p.Duration));

            // Subscribed before OnDragDrop, and dropped stays null if the drop never raises the
            // event.
            OpusAppDropEventArgs dropped = null;
            grid.TimeSlotDragCompleted += (s, e) => dropped = e;
            typeof(OpusAppGrid).GetMethod("OnDragDrop", Any).Invoke(grid, new object[] { drag });
            Assert.NotNull(dropped);
            Assert.Equal(DragDropEffects.Move, dropped.DragDropEffects);
            Assert.Same(booking, dropped.DroppedTimeSlot);
            // Date.Date drops the time of day; the day is one later because column 1 shows the
            // second date.
            Assert.Equal(day.AddDays(1), dropped.DroppedTimeSlot.Date.Date);
            Assert.Same(chair, dropped.DroppedTimeSlot.Resource);
        }

        // A booking dragged into the grid from outside it (OnDragEnter: it has no source slot in the grid) and dropped
        // with Ctrl held is handed to the book as a copy, in the column it was dropped on.
        [Fact]
        public void ABookingDraggedInAndDroppedWithCtrlIsHandedOnAsACopy()
        {
            DateTime day = new DateTime(2026, 3, 4);
            OpusAppGrid grid = new OpusAppGrid();
            grid.Size = new Size(600, 400);
            Resource chair = new Resource(7, "Chair", "Chair 1", "", "");
            Resources resources = new Resources();
            resources.Add("7", chair);
            Dates dates = new Dates();
            dates.Add(new DateToDisplay(day));
            dates.Add(new DateToDisplay(day.AddDays(1)));
            grid.Resources = resources;
            grid.Dates = dates;
            // This booking is never added to grid.Bookings; it reaches the grid only as the drag's
            // data.
            grid.SwitchTimeSlotView();

            Booking booking = new Booking(null, null, 12, 5, 1, 9, 0, 30, "", "", "", "", Color.White, true, "");
            booking.Date = day.AddHours(9);
            booking.Resource = chair;
            Rectangle area = (Rectangle)typeof(OpusAppGrid).GetField("_rectColumnArea", Any).GetValue(grid);
            Rectangle column = (Rectangle)grid.Columns[1].GetType().GetProperty("Rect", Any).GetValue(grid.Columns[1]);
            Point screen = grid.PointToScreen(new Point(column.X + 5, area.Y + area.Height / 2));
            // Key state 8 is the Ctrl bit in WinForms' drag key state. With Move and Copy both
            // allowed, Ctrl makes the grid choose Copy.
            var drag = new DragEventArgs(new DataObject(booking), 8, screen.X, screen.Y, DragDropEffects.Move | DragDropEffects.Copy, DragDropEffects.None);
            typeof(OpusAppGrid).GetMethod("OnDragEnter", Any).Invoke(grid, new object[] { drag });
            typeof(OpusAppGrid).GetMethod("OnDragOver", Any).Invoke(grid, new object[] { drag });
            Assert.Equal(DragDropEffects.Copy, drag.Effect);

            // Started before the drop so any message box the drop shows is closed and counted;
            // zero at the end means none was shown.
            int[] shown = NewBookingTests.AnswerMessages();
            OpusAppDropEventArgs dropped = null;
            grid.TimeSlotDragCompleted += (s, e) => dropped = e;
            typeof(OpusAppGrid).GetMethod("OnDragDrop", Any).Invoke(grid, new object[] { drag });
            Assert.NotNull(dropped);
            Assert.Equal(DragDropEffects.Copy, dropped.DragDropEffects);
            Assert.Equal(0, dropped.DroppedTimeSlot.ID);
            // The handed-on copy sits in column 1's own time slots.
            Assert.True(grid.Columns[1].Timeslots.Contains(dropped.DroppedTimeSlot));
            Assert.Equal(day.AddDays(1), dropped.DroppedTimeSlot.Date.Date);
            Assert.Equal(0, shown[0]);
        }
    }
}
