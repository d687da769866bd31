/*
 * Successful audit record for invoice work in one subdomain, holding one or several database ids
 * as a single text value.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;

	[DataContract]
	public class InvoiceAudit : AuditBase
	{
		public InvoiceAudit(string purpose, string subdomainName, Guid rallavikDatabaseId)
		{
			this.Successful = true;
			this.RallavikDatabaseIds = rallavikDatabaseId.ToString();
			this.SubdomainName = subdomainName;
		}

		public InvoiceAudit(string purpose, string subdomainName, IEnumerable<Guid> rallavikDatabaseIds)
		{
			this.Successful = true;
			// Ids are joined with a comma and a space, so two ids give "id1, id2" and an empty
			// sequence gives an empty string.
			this.RallavikDatabaseIds = string.Join(", ", rallavikDatabaseIds);
			this.SubdomainName = subdomainName;
		}

		[DataMember(Order = 7)]
		public string SubdomainName { get; set; }

		[DataMember(Order = 8)]
		public string RallavikDatabaseIds { get; set; }
	}
}
