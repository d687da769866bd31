/*
 * Groups a Procedures list with PostMetadata and an integer OrgNr as one payload.
 */
using System.Collections.Generic;

namespace Rallavik.Kpr.Models
{
	public class PostProcedureModel
	{
		public PostMetadata PostMetadata { get; set; }
		public int OrgNr { get; set; }
		public List<Procedure> Procedures { get; set; }
	}
}
