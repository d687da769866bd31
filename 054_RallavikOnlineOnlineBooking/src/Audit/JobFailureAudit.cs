/*
 * Audit record for a failed job, naming the job along with an optional receiver and sender that
 * default to empty strings.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
    public class JobFailureAudit : AuditBase
    {
        public JobFailureAudit(string purpose, string jobName, string details, string receiver = "", string sender = "")
        {
            this.Purpose = purpose;

            this.JobName = jobName;
            this.Receiver = receiver;
            this.Sender = sender;
            this.Details = details;
            // Every record built here is marked unsuccessful, overriding the base default.
            this.Successful = false;
        }

        public string JobName { get; set; }

        public string Receiver { get; set; }

        public string Sender { get; set; }
    }
}
