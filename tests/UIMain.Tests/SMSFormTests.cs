using System.Windows.Forms;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class SMSFormTests
    {
        private class SMSForm : frmSMS
        {
        }

        // Typing the message in the SMS form counts it in 160-character parts: the part count and the characters left
        // in the last part follow each change of the text.
        [Fact]
        public void TypingTheMessageCountsItsPartsAndTheCharactersLeft()
        {
            using (var form = new SMSForm())
            {
                var left = (TextBox)form.Controls.Find("edtRemainingCharacters1", true)[0];

                form.txtSMSText.Text = new string('a', 160);
                Assert.EndsWith("1", form.lblNumberOfSms1.Text);
                Assert.Equal("0", left.Text);

                form.txtSMSText.Text = new string('a', 161);
                Assert.EndsWith("2", form.lblNumberOfSms1.Text);
                Assert.Equal("159", left.Text);
            }
        }
    }
}
