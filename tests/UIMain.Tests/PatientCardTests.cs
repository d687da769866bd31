using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PatientCardTests
    {
        // The guardian's role caption on the card: the parental-responsibility text of the code with its first letter
        // upper case; code 6 has a role text of its own; no role or an unknown code gives no caption.
        [Fact]
        public void GuardianRoleCaptionsFollowTheResponsibilityCodes()
        {
            string father = PatientUIBase.GetStringParentalResponsibilityType(3);
            Assert.NotEqual("", father);
            Assert.Equal(char.ToUpper(father[0]) + father.Substring(1), PatientUIBase.GetStringParentRole(3));
            Assert.NotEqual(PatientUIBase.GetStringParentalResponsibilityType(6), PatientUIBase.GetStringParentRole(6));
            Assert.NotEqual("", PatientUIBase.GetStringParentRole(6));
            Assert.Equal("", PatientUIBase.GetStringParentRole(null));
            Assert.Equal("", PatientUIBase.GetStringParentRole(9));
        }

        // The card's provider and Protected box: a change reaches the card's own events (PatientUIBase writes them to
        // the patient's row) and shows no error.
        [Fact]
        public void TheProviderAndProtectedBoxReachTheCardsEvents()
        {
            using (var card = new frmPatientBase())
            {
                var raised = new List<string>();
                card.EmployeeText_Changed += (s, e) => raised.Add("provider");
                card.ProtectedBox_Click += (s, e) => raised.Add("protected");
                bool errorShown = false;
                using (Timer timer = new Timer { Interval = 50 })
                {
                    timer.Tick += delegate
                    {
                        foreach (Form form in Application.OpenForms)
                        {
                            if (form != card && form.Visible)
                            {
                                errorShown = true;
                                form.Close();
                                return;
                            }
                        }
                    };
                    timer.Start();
                    card.cboEmployee.Items.AddRange(new object[] { "A", "B" });
                    card.cboEmployee.SelectedIndex = 1;
                    typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(card.chkProtected, new object[] { EventArgs.Empty });
                }
                Assert.False(errorShown);
                Assert.Equal(new[] { "provider", "protected" }, raised);
            }
        }
    }
}
