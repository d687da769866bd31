using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class AppointmentsListTests
    {
        // A double-click on a listed appointment (band 0) reads that booking from the server to find it in the book:
        // without a login the server answers with its own error.
        [Fact]
        public void DoubleClickedAppointmentIsReadFromTheServer()
        {
            var form = (frmAppointments)FormatterServices.GetUninitializedObject(typeof(frmAppointments));
            var table = new DataTable("Booking");
            table.Columns.Add("BookingID", typeof(long));
            table.Rows.Add(4711L);
            using (var grid = new UltraGrid())
            {
                grid.BindingContext = new BindingContext();
                grid.DataSource = table;
                grid.CreateControl();
                UltraGridRow row = grid.Rows[0];
                Assert.Equal(0, row.Band.Index);
                // the pointer on the row, away from any border
                grid.DisplayLayout.UIElement.LastElementEntered = new RowUIElement(row) { Parent = grid.DisplayLayout.UIElement, Rect = new Rectangle(-100000, -100000, 1, 1) };
                MethodInfo click = typeof(frmAppointments).GetMethod("ultraGrid1_MouseDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic);
                Exception e = Record.Exception(() => click.Invoke(form, new object[] { grid, new MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0) }));
                e = e is TargetInvocationException ? e.InnerException : e;
                Assert.True(e is System.Security.VerificationException, e?.ToString());
                Assert.Equal("You are not logged in.", e.Message);
            }
        }
    }
}
