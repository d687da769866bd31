// For 056's NavEgenandelHandler, the HELFO exemption-card query: what HelfoController's reply check found for a query.
namespace OPUS.BusinessLogic.Enums
{
    public enum EgenandelSvarStatus
    {
        NoReply = 0,
        Error = 1,
        HasFreeCard = 2,
        NoFreeCard = 3
    }
}
