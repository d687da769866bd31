using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// What patients may do online in a subdomain (cancel, change, how far ahead times are shown), as
    /// set in Rallavik Online.
    /// </summary>
    [DataContract]
    public class FlexibilitySettings
    {
        /// <summary>Months of free times to synchronize; zero or less means the default.</summary>
        [DataMember(Order = 1)] public int MonthsToSync { get; set; }
        [DataMember(Order = 2)] public bool CancelBookingsEnabled { get; set; }
        [DataMember(Order = 3)] public bool AllowAllCancel { get; set; }
        /// <summary>Hours before the start after which a booking can no longer be changed online.</summary>
        [DataMember(Order = 4)] public int HourBeforModifyBookingClosing { get; set; }
        [DataMember(Order = 5)] public bool RegisterCancellationInJournal { get; set; }
        [DataMember(Order = 6)] public RegistrationFlexibilitySettings RegistrationFlexibilitySettings { get; set; }
    }
}
