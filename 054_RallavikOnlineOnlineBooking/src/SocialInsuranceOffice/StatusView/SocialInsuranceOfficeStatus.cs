/*
 * Values numbered from 0 by position: Old 0, Latest 1, Yesterday 2.
 */
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.StatusView
{
    public enum SocialInsuranceOfficeStatus
    {
        Old = 0,
        Latest,
        Yesterday
    }
}
