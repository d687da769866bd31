/*
 * Starts at 1, so a default value of 0 matches no named member.
 */
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.StatusView
{
    public enum SubscriptionCreationType
    {
        New = 1,
        ApprovedBySio,
    }
}
