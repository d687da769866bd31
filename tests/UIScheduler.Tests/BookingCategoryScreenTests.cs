using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class BookingCategoryScreenTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The booking category screen (BookingCategoryUI) opens on categories of which one has no colour and one a colour
        // without a name, which its list leaves out; choosing a listed category and renaming it edits that category.
        [Fact]
        public void TheChosenCategoryIsTheOneEdited()
        {
            var data = new DataSet();
            DataTable table = data.Tables.Add("BookingCategory");
            table.Columns.Add("BookingCategoryGUID", typeof(Guid));
            table.Columns.Add("BookingCategoryName", typeof(string));
            table.Columns.Add("Colour", typeof(int));
            table.Columns.Add("Active", typeof(bool));
            table.Rows.Add(Guid.NewGuid(), "#1 - Check-up", DBNull.Value, true);
            table.Rows.Add(Guid.NewGuid(), "#2 - Cleaning", Color.FromArgb(1, 2, 3).ToArgb(), true);
            table.Rows.Add(Guid.NewGuid(), "#3 - Surgery", Color.Blue.ToArgb(), true);
            data.AcceptChanges();
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetProperty("dsNonCustomerBookingCategory", Any).SetValue(ui, data);

            // The screen as its constructor builds it, on the list that GetNonCustomerBookingCategoryList fetched.
            var screen = (BookingCategoryUI)FormatterServices.GetUninitializedObject(typeof(BookingCategoryUI));
            typeof(BookingCategoryUI).GetField("_objUI", Any).SetValue(screen, ui);
            var form = new frmBookingCategory();
            screen.frm = form;
            typeof(BookingCategoryUI).GetMethod("InitializeComponent", Any).Invoke(screen, null);
            typeof(BookingCategoryUI).GetMethod("RebindDataSets", Any).Invoke(screen, null);

            Assert.Single(form.lstBookingCategory.Items);
            form.lstBookingCategory.SelectedIndex = 0;
            form.txtBookingCategoryName.Text = "#3 - Implant";

            Assert.Equal("#3 - Implant", table.Rows[2]["BookingCategoryName"]);
            Assert.Equal("#1 - Check-up", table.Rows[0]["BookingCategoryName"]);
            form.Dispose();
        }
    }
}
