/*
 * Puts the grid in a real form at the screen's origin, moves the system cursor to the middle of
 * the grid's column area, then calls the hover timer's Tick handler directly rather than waiting
 * for it. The test passes if the grid marks its tip as active and places a tip rectangle of usable
 * width inside its client area.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class GridToolTipTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The pointer resting on the book's grid (its hover timer runs out): the grid shows its tip for that point, here
        // the column's chair, date and time.
        [Fact]
        public void ThePointerRestingOnTheGridShowsItsTip()
        {
            DateTime day = new DateTime(2026, 3, 4);
            OpusAppGrid grid = new OpusAppGrid();
            grid.Dock = DockStyle.Fill;
            Resources resources = new Resources();
            resources.Add("7", new Resource(7, "Chair", "Chair 1", "", ""));
            Dates dates = new Dates();
            dates.Add(new DateToDisplay(day));
            grid.Resources = resources;
            grid.Dates = dates;
            // The manual position at 0,0 keeps screen coordinates predictable, and Show creates
            // the handle that PointToScreen needs.
            using (Form form = new Form { ClientSize = new Size(600, 400), StartPosition = FormStartPosition.Manual, Location = new Point(0, 0) })
            {
                form.Controls.Add(grid);
                form.Show();
                Rectangle area = (Rectangle)typeof(OpusAppGrid).GetField("_rectColumnArea", Any).GetValue(grid);
                // The tick is given no point, only a null sender and empty args, so the real
                // cursor is moved onto the target cell.
                Cursor.Position = grid.PointToScreen(new Point(area.X + area.Width / 2, area.Y + area.Height / 2));

                typeof(OpusAppGrid).GetMethod("timerHover_Tick", Any).Invoke(grid, new object[] { null, EventArgs.Empty });

                Assert.True((bool)typeof(OpusAppGrid).GetField("toolTipActivated", Any).GetValue(grid));
                Rectangle tip = (Rectangle)typeof(OpusAppGrid).GetField("rectToolTip", Any).GetValue(grid);
                // The tip must fit wholly inside the grid and be wider than 10 pixels; a failure
                // prints the rectangle.
                Assert.True(grid.ClientRectangle.Contains(tip) && tip.Width > 10, tip.ToString());
            }
        }
    }
}
