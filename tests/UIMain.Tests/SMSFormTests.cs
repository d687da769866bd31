using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.General;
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

        // The sent-SMS list filters by recipient (each selector once: all, the active patient, and the two selectors the
        // query reads as -2/-3) and by any message type, up to the last one.
        [Fact]
        public void TheSentListOffersEachRecipientOnceAndEveryMessageType()
        {
            var recipients = new OpusComboBox();
            frmSMSListSent.LoadCboRecipient(ref recipients);
            Assert.Equal(new[] { 0, 1, 2, 3 }, ((List<CboItemOpus>)recipients.DataSource).Select(i => i.ID).ToArray());

            var types = new OpusComboBox();
            frmSMSListSent.LoadCboSmsType(ref types);
            var ids = ((List<CboItemOpus>)types.DataSource).Select(i => i.ID).ToList();
            Assert.Equal((int)SMS_Type.All, ids.First());
            Assert.Contains((int)SMS_Type.MultipleAppointmentsReminder, ids);
            Assert.Equal(ids.Count, ids.Distinct().Count());
        }
    }
}
