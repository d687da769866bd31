namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// The clinic's SMSSettings.HandleSMSReminder value as the booking code reads it: 0 sends after
    /// the patient's and guardians' own choice, 1 always to the patient's mobile, 2 no reminder.
    /// </summary>
    public enum AllowSmsReminders : short
    {
        Guardians = 0,
        Default = 1,
        NoReminder = 2
    }
}
