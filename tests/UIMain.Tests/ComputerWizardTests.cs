/*
 * Drives the wizard's office page through its add-room button and checks which office the new room
 * row gets, and that the row is gone once the room window closes unsaved. The button's click
 * blocks until the window closes, so a timer started before PerformClick does the work. It reads
 * the room card's current row, closes the room window, and answers the question that follows with
 * No.
 */
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class ComputerWizardTests
    {
        // The wizard's office page: "..." beside the room opens the room window on a new room of the office chosen on the
        // page; closed unsaved (the question answered No), the new room is dropped from the page's room list again.
        [Fact]
        public void TheRoomButtonOpensANewRoomOfTheChosenOffice()
        {
            var offices = new DataSet();
            offices.Tables.Add("Office").Columns.Add("OfficeID", typeof(int));
            offices.Tables["Office"].Columns.Add("OfficeName");
            offices.Tables["Office"].Rows.Add(1, "North");
            offices.Tables["Office"].Rows.Add(2, "South");
            var rooms = new DataSet();
            DataTable room = rooms.Tables.Add("Room");
            // RoomID is an auto-increment column, so the null passed for it in the first row is
            // replaced by a generated value.
            room.Columns.Add("RoomID", typeof(int)).AutoIncrement = true;
            room.Columns.Add("RoomName");
            room.Columns.Add("Office_ID", typeof(int));
            room.Columns.Add("Description");
            room.Rows.Add(null, "Room 1", 1, "");
            // AcceptChanges makes Room 1 an unchanged row, so the final count of one row checks
            // only that the new room was dropped.
            rooms.AcceptChanges();
            const BindingFlags members = BindingFlags.Instance | BindingFlags.NonPublic;
            using (var host = new Form())
            using (var page = new ctrlWizardOffice { Office = offices, Room = rooms })
            using (var timer = new Timer { Interval = 100 })
            {
                host.Controls.Add(page);
                page.Init();
                host.Show();
                ((ComboBox)typeof(ctrlWizardOffice).GetField("comboOffice", members).GetValue(page)).SelectedIndex = 1;
                object newRoomOffice = null;
                timer.Tick += delegate
                {
                    foreach (Form f in Application.OpenForms)
                    {
                        if (f is frmRoom && newRoomOffice == null)
                        {
                            var card = (ctrlRoom)typeof(frmRoom).GetField("ctrlRoom", members).GetValue(f);
                            newRoomOffice = ((DataRowView)card.BindingManager.Current)["Office_ID"];
                            f.BeginInvoke((MethodInvoker)f.Close);   // after this tick: its question needs the next ones
                            return;
                        }
                        // Any other visible form, neither the host nor the room window, is taken
                        // to be the save question and is answered No, which closes it.
                        if (f != host && !(f is frmRoom) && f.Visible)
                        {
                            f.DialogResult = DialogResult.No;
                            return;
                        }
                    }
                };
                timer.Start();
                ((Button)typeof(ctrlWizardOffice).GetField("cmdAddRoom", members).GetValue(page)).PerformClick();
                timer.Stop();
                Assert.Equal(2, newRoomOffice);
                Assert.Equal(1, room.Rows.Count);
            }
        }
    }
}
