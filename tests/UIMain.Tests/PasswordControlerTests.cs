using System.Reflection;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PasswordControlerTests
    {
        private const BindingFlags Members = BindingFlags.Instance | BindingFlags.NonPublic;

        // Answers the password prompt as a person would: types the password and presses OK (or Cancel when password is
        // null); the warning that follows a refused password is closed. Returns what CheckActorPassword gave.
        private static bool AnswerLoginPrompt(string loginPassword, string typed, out int warnings)
        {
            OpusGlobal.Instance().LoginInfo = new LoginInfo { Password = loginPassword };
            int shown = 0;
            bool answered = false;
            using (Timer timer = new Timer { Interval = 50 })
            {
                timer.Tick += delegate
                {
                    foreach (Form form in Application.OpenForms)
                    {
                        if (!form.Visible)
                        {
                            continue;
                        }
                        if (form is frmPassword && !answered)
                        {
                            answered = true;
                            if (typed == null)
                            {
                                ((Button)typeof(frmPassword).GetField("cmdCancel", Members).GetValue(form)).PerformClick();
                            }
                            else
                            {
                                ((TextBox)typeof(frmPassword).GetField("txtPassword", Members).GetValue(form)).Text = typed;
                                ((Button)typeof(frmPassword).GetField("cmdOK", Members).GetValue(form)).PerformClick();
                            }
                            return;
                        }
                        // A warning, or a prompt shown a second time, is closed so the test cannot hang.
                        if (!(form is frmPassword))
                        {
                            shown++;
                        }
                        form.Close();
                        return;
                    }
                };
                timer.Start();
                bool result = new PasswordControler().CheckActorPassword(OpusPWType.Login, 1, "user");
                timer.Stop();
                warnings = shown;
                return result;
            }
        }

        // The login check compares what is typed with the password of the login on this machine: the right one is
        // accepted without a warning, a wrong one is refused with one warning, and a cancelled prompt is refused silently.
        [Fact]
        public void TheLoginCheckAcceptsTheLoginPasswordAndRefusesAnotherOrACancel()
        {
            int warnings;
            Assert.True(AnswerLoginPrompt("secret", "secret", out warnings));
            Assert.Equal(0, warnings);

            Assert.False(AnswerLoginPrompt("secret", "Secret", out warnings));
            Assert.Equal(1, warnings);

            Assert.False(AnswerLoginPrompt("secret", null, out warnings));
            Assert.Equal(0, warnings);
        }
    }
}
