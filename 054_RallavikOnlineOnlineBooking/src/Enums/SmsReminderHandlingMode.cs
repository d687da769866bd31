namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// SMSSettings.HandleSMSReminder as read into BookingSmsGroup.SmsReminderHandlingMode (a short):
    /// 0 follows the patient's and guardians' choice, 1 always sends (test group), 2 never (control group).
    /// </summary>
    public static class SmsReminderHandlingMode
    {
        public const short Default = 0;
        public const short TestGroup = 1;
        public const short ControlGroup = 2;
    }
}
