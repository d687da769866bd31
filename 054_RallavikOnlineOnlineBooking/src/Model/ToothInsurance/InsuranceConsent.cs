/*
 * Whether insurance consent was given, and the URL for it.
 */
namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    public class InsuranceConsent
    {
        public bool IsGiven { get; set; }
        public string Url { get; set; }
    }
}
