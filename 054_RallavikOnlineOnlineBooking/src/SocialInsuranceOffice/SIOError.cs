/*
 * An error code with a message and optional details. ToString gives "12 Text", or "12
 * Text<br/><br/>More" when Details is not blank.
 */
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public class SIOError
    {
        public int Code { get; set; }
        public string Message { get; set; }
        public string Details { get; set; }

        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(Details))
                return string.Format("{0} {1}<br/><br/>{2}", Code, Message, Details);

            return string.Format("{0} {1}", Code, Message);
        }
    }
}
