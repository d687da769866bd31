// ReSharper disable once CheckNamespace
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    /// <summary>
    /// How a subscription came about: imported from the insurer's check-patient answer, or approved
    /// by the Social Insurance Office; only approved ones can be active.
    /// </summary>
    public enum SubscriptionCreationType
    {
        Imported,
        ApprovedBySio
    }
}
