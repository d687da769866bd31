using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class EmergencyLoginReasonTests
    {
        // The emergency-access reason dialog: OK with no reason chosen shows an error and leaves the dialog without an OK
        // result, so the caller grants no access.
        [Fact]
        public void OkWithoutAReasonGivesNoOkResult()
        {
            CustomerHandler patient = new CustomerHandler { Data = new Customer() };
            using (frmEmergencyLoginReason form = new frmEmergencyLoginReason(patient))
            using (Timer timer = new Timer { Interval = 50 })
            {
                int errors = 0;
                // The error message is closed as a person would.
                timer.Tick += delegate
                {
                    foreach (Form open in Application.OpenForms)
                    {
                        if (open != form && open.Visible)
                        {
                            errors++;
                            open.Close();
                            return;
                        }
                    }
                };
                form.Show();
                timer.Start();
                form.cmdOK.PerformClick();
                timer.Stop();

                Assert.Equal(1, errors);
                Assert.NotEqual(DialogResult.OK, form.DialogResult);
                Assert.Equal("", form.Reason);
            }
        }
    }
}
