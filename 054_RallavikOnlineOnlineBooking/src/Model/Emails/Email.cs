/*
 * Carries one outgoing email's subject, body, HTML flag, sender address and description, and type,
 * all set once at creation.
 */
namespace Rallavik.Online.OnlineBooking.Model.Emails
{
    public record Email
    {
        public string Subject { get; init; }
        public string Body { get; init; }
        public bool IsHtml { get; init; }
        public string FromAddress { get; init; }
        public string SenderDescription { get; init; }
        public string Type { get; init; }
    }
}
