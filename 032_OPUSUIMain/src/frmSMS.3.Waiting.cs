// Members of frmSMS.3.cs that wait for what is not in the build; moved unchanged (the first error each gives).
using OPUS.Main;

namespace OPUS.UI.Main
{
	public partial class frmSMS
	{
        // waits for: The type or namespace name 'frmSMSSetting' could not be found (the SMS settings screen stands nowhere)
        /// <summary>
        /// Settings may change, so the messages for the booking are reloaded from the service after
        /// the dialog closes. Any edits in this form that were not saved are thrown away.
        /// </summary>
        private void cmdSetup_Click(object sender, EventArgs e)
		{
			var objSMSSetting = new frmSMSSetting();
			objSMSSetting.ShowDialog(this);
			DataSet dsSMS = _sms.GetSMSByBookingID(_bookingID);
            _dataSMS = _sms.ConvertSMSDataSetToArrayList(dsSMS, _bookingID, SMS_Type.ReminderSMS);
            IniSMS();
		}
	}
}
