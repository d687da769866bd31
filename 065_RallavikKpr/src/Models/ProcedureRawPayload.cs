/*
 * Pairs one batch's metadata with its procedure rows, as GetProcedureDataAsync returns them.
 */
using System.Collections.Generic;

namespace Rallavik.Kpr.Models {
	public class ProcedureRawPayload {
		public PayloadMetadata Metadata { get; set; }
		public List<ProcedureRawData> Procedures { get; set; }
	}
}
