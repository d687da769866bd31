/*
 * Holds whether a cancellation and no-show policy is shown, its text and a link; the parameterless
 * constructor leaves it disabled with null strings.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
    public class CancellationNoShowPolicy
    {
        public CancellationNoShowPolicy()
        {}

        public CancellationNoShowPolicy(bool enabled, string content, string url)
        {
            Enabled = enabled;
            Content = content;
            Url = url;
        }

        public bool Enabled { get; set; }
        public string Content { get; set; }
        public string Url { get; set; }
    }
}
