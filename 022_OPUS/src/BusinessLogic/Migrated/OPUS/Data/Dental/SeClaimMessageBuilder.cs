/*
 * Creates a new typed dataset holding one claim message header row, filled from the caller's
 * identifiers plus fixed starting values for flags, counters and amounts.
 */
using OPUS.Data.Dental;
using OPUS.Main;
using System;
using System.Data;
using System.Data.Entity.Migrations;

namespace OPUS.BusinessLogic.Migrated.OPUS.Data.Dental
{
	public static class SeClaimMessageBuilder
	{
		/// <summary>
		/// Every argument is optional; when omitted, the two integer IDs are stored as -1, the text
		/// IDs as empty strings and the claim type as None.
		/// </summary>
		public static DataSet BuildSeClaimMessage(int clinicID = -1, int patientActor_ID = -1, string patientID = "", string dentistID = "", SeClaimMessageType claimType = SeClaimMessageType.None)
		{
			var ds = new DSSeTVR2008();
			var newRowReqHdr = (DSSeTVR2008.SeClaimMessageRow)ds.SeClaimMessage.NewRow();

			newRowReqHdr.ClinicID = clinicID;
			newRowReqHdr.PatientActor_ID = patientActor_ID;
			newRowReqHdr.PatientID = patientID;
			newRowReqHdr.ProviderSocialInsuranceNo = dentistID;
			newRowReqHdr.ClaimType = (byte)claimType;
			newRowReqHdr.Treated = -1;
			newRowReqHdr.Validated = false;
			newRowReqHdr.Submitted = 0;
			newRowReqHdr.FKResponse = 0;
			newRowReqHdr.PreAssessmentClaimStatus = 0;
			// Local time is stored, not UTC.
			newRowReqHdr.CreatedDate = DateTime.Now;
			newRowReqHdr.HighCostResetFlag = false;
			newRowReqHdr.ATBUsageCount = 0;
			newRowReqHdr.ATBAmount = 0;
			newRowReqHdr.TeethCount = 0;
			newRowReqHdr.UntreatedTeethCount = 0;
			newRowReqHdr.Active = false;

			// The row is attached only after every field is set, so the returned dataset holds it
			// as its single new row.
			ds.SeClaimMessage.Rows.Add(newRowReqHdr);


			return ds;
		}
	}
}
