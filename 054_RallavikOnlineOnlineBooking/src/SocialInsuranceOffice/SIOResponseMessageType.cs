/*
 * Only None is explicit at 0, and the rest number 1 to 10 by position, so reordering shifts their
 * values.
 */
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public enum SIOResponseMessageType
    {
        None = 0,
        Payment,
        PreAssessment, 
        Claim,
        Subscription,
        TestRoundTrip,
        Error,
        ReverseClaim,
        SendAttachmentResponse,
        PreAssessmentSTB,
        ReverseClaim2
    }
}
