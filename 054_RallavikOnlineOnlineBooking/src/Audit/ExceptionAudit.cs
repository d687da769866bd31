/*
 * Audit record for a failed request, capturing the requesting user, subdomain and database along
 * with the error message and stack trace.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System;
	using System.Runtime.Serialization;

	[DataContract]
	public class ExceptionAudit : AuditBase
	{
        public ExceptionAudit(string purpose, Guid requestUserId, string subdomainName, Guid rallavikDatabaseId,
            string errorMessage, string errorStackTrace, string details = "")
        {
            // This overrides the base default, so every record built here is marked unsuccessful.
            this.Successful = false;
            this.Purpose = purpose;
            this.ErrorMsg = errorMessage;
            this.ErrorStackTrace = errorStackTrace;
            this.RequestUserId = requestUserId;
            this.SubdomainName = subdomainName;
            this.RallavikDatabaseId = rallavikDatabaseId;
        }


		/// <summary>
		/// Order numbering continues after the base members, which use orders 1 to 6.
		/// </summary>
		[DataMember(Order = 7)]
		public Guid RequestUserId { get; set; }

		[DataMember(Order = 8)]
		public string SubdomainName { get; set; }
		
		[DataMember(Order = 9)]
		public Guid RallavikDatabaseId { get; set; }
	}
}
