/*
 * Exercises frmEmployee's speciality check boxes and its independent-practitioner confirmation
 * without a server. The first test places an Employee data set and a dsSex in private fields, then
 * calls FillCountries and RebindDataSets so the boxes show that row before Speciality_Click is
 * invoked by hand. The second test uses a timer to answer the modal
 * frmNoDisconnectBookingTreatment dialog that the click handler opens: first it cancels, then it
 * confirms.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class EmployeeCardTests
    {
        /// <summary>
        /// Public is included alongside NonPublic so the same flags find members of either
        /// visibility, whether they are private fields or handlers.
        /// </summary>
        private const BindingFlags Members = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The employee card shows the speciality bits of its row in the speciality boxes, and a box clicked on adds its
        // bit to the row (orthodontics 2 plus oral surgery 1 gives 3); the card is then marked changed.
        [Fact]
        public void ASpecialityBoxAddsItsBitToTheEmployeesSpecialities()
        {
            using (frmEmployee card = new frmEmployee(7))
            {
                DataSet data = new DataSet();
                DataTable employee = data.Tables.Add("Employee");
                employee.Columns.Add("ActorID", typeof(int));
                employee.Columns.Add("Active", typeof(bool));
                employee.Columns.Add("Specialist", typeof(int));
                employee.Columns.Add("Country", typeof(string));
                employee.Columns.Add("OrgNo", typeof(string));
                // Specialist starts at 2, the orthodontics bit, so only that box is ticked after
                // binding.
                employee.Rows.Add(7, true, 2, "SE", DBNull.Value);
                typeof(frmEmployee).GetField("_dsActor", Members).SetValue(card, data);
                typeof(frmEmployee).GetField("_dsSex", Members).SetValue(card, new dsSex());
                typeof(frmEmployee).GetMethod("FillCountries", Members).Invoke(card, null);
                // Both reflection calls run after the fields are set, so the bindings they create
                // see the Employee row with ActorID 7.
                typeof(frmEmployee).GetMethod("RebindDataSets", Members).Invoke(card, null);

                CheckBox orthodontics = (CheckBox)typeof(frmEmployee).GetField("chkOrthodontics", Members).GetValue(card);
                CheckBox oralSurgery = (CheckBox)typeof(frmEmployee).GetField("chkOralSurgery", Members).GetValue(card);
                Assert.True(orthodontics.Checked);
                Assert.False(oralSurgery.Checked);

                oralSurgery.Checked = true;
                // Setting Checked in code does not raise Click, so the handler is invoked
                // directly. Adding oral surgery's bit, 2 plus 1, gives the 3 asserted next.
                typeof(frmEmployee).GetMethod("Speciality_Click", Members).Invoke(card, new object[] { oralSurgery, EventArgs.Empty });
                Assert.Equal(3, employee.Rows[0]["Specialist"]);
                Assert.True(card.cmdSave.Enabled);
            }
        }

        // Marking the employee an independent practitioner asks for the confirmation that no booking or treatment is
        // disconnected: closed without it, the box is unchecked again; confirmed, it stays checked.
        [Fact]
        public void TheIndependentPractitionerBoxStaysCheckedOnlyWhenConfirmed()
        {
            using (frmEmployee card = new frmEmployee(7))
            {
                CheckBox box = (CheckBox)typeof(frmEmployee).GetField("chkFiIndependentPractitioner", Members).GetValue(card);
                // Cancel is tried first, then confirm, on the same card. The second pass starts
                // from the unchecked state the first pass asserts.
                foreach (bool confirm in new[] { false, true })
                {
                    using (Timer timer = new Timer { Interval = 50 })
                    {
                        timer.Tick += delegate
                        {
                            foreach (Form form in Application.OpenForms)
                            {
                                if (form is frmNoDisconnectBookingTreatment && form.Visible)
                                {
                                    // The timer stops before the button is clicked, so a later
                                    // tick cannot touch the dialog again while it closes.
                                    timer.Stop();
                                    ((CheckBox)typeof(frmNoDisconnectBookingTreatment).GetField("chkConfirm", Members).GetValue(form)).Checked = confirm;
                                    ((Button)typeof(frmNoDisconnectBookingTreatment).GetField(confirm ? "cmdOK" : "cmdCancel", Members).GetValue(form)).PerformClick();
                                    return;
                                }
                            }
                        };
                        timer.Start();
                        box.Checked = true;
                        // The handler shows the dialog modally, so this call returns only after a
                        // tick has answered it.
                        typeof(frmEmployee).GetMethod("chkFiIndependentPractitioner_Click", Members).Invoke(card, new object[] { box, EventArgs.Empty });
                    }
                    Assert.Equal(confirm, box.Checked);
                }
            }
        }
    }
}
