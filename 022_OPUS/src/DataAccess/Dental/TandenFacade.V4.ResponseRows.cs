/*
 * Turns V4 dental web-service responses into DataSet rows: one header row in ClaimResponse,
 * PreAssessmentClaimResponse or PreAssessmentSTBResponse, plus child rows in ItemResult and
 * CommentaryDetail. Each overload converts the response's requestid string to a Guid and stamps it
 * on every row it adds, so header and child rows are linked by that key. ReceivedTime is copied
 * from the caller's drResponse row, which must hold a DateTime in that column. The DataSet must
 * already contain the named tables and columns, and the methods add rows without checking for
 * existing ones.
 */
using System;
using System.Data;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
	{
		/// <summary>
		/// Builds the claim header from a ClaimResponseType, which carries no status of its own.
		/// The status is derived here: 1 by default, or 2 when a failedreimbursement array is
		/// present, so an empty but non-null array still yields 2.
		/// </summary>
		private void AddClaimResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.ClaimResponseType response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["ClaimResponse"].NewRow();
			
				// new Guid throws on a null or malformed requestid; at this point nothing has been
				// added to ds yet.
				drAdd["RequestID"] = new Guid(response.requestid);
				drAdd["ClaimID"] = response.claimid;
				drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
				drAdd["ClaimStatus"] = 1;
				//Check that ClaimAmount are set properly. If they are not, they are set to 0
				if (!string.IsNullOrEmpty(response.claimamount))
				{
					// Uses decimal.Parse with the current culture, so non-numeric text throws
					// FormatException after no rows have been added.
					drAdd["ClaimAmount"] = decimal.Parse(response.claimamount);
				}
				else
				{
					drAdd["ClaimAmount"] = 0;
				}
				// The header is added before the failure loop, and drAdd remains the same row
				// object, so setting ClaimStatus to 2 afterwards still changes the row in the
				// table.
				ds.Tables["ClaimResponse"].Rows.Add(drAdd);
				// sätt status ok på claim;
				if (response.failedreimbursement != null)
				{
					for (int i = 0; i < response.failedreimbursement.Length; i++)
					{
						// Each failed reimbursement becomes an ItemResult row with the fixed
						// status "D"; only failed items are recorded for this response type.
						drI = ds.Tables["ItemResult"].NewRow();
						drI["RequestID"] = new Guid(response.requestid);
						// int.Parse throws on a non-numeric itemid, leaving the header and any
						// earlier item rows already in ds.
						drI["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
						drI["ItemStatus"] = "D";
						drI["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;
						ds.Tables["ItemResult"].Rows.Add(drI);
					}
					drAdd["ClaimStatus"] = 2;
				}
		}


		/// <summary>
		/// Unlike the ClaimResponseType overload, claimamount and claimstatus are copied straight
		/// from the response with no parsing or default. itemresult is read without a null check,
		/// so it must be non-null; commentary is optional.
		/// </summary>
		private void AddClaimResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["ClaimResponse"].NewRow();
			
				drAdd["RequestID"] = new Guid(response.requestid);
				drAdd["ClaimID"] = response.claimid;
				drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
				drAdd["ClaimAmount"] = response.claimamount;
				drAdd["ClaimStatus"] = response.claimstatus;
				ds.Tables["ClaimResponse"].Rows.Add(drAdd);
				
				// One ItemResult row per item, with status and comment copied as given; a
				// malformed itemid throws partway, keeping the rows added so far.
				for (int i = 0; i < response.itemresult.Length; i++)
				{
					drI = ds.Tables["ItemResult"].NewRow();
					drI["RequestID"] = new Guid(response.requestid);
					drI["ItemID"] = int.Parse(response.itemresult[i].itemid);
					drI["ItemStatus"] = response.itemresult[i].status;
					drI["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
					ds.Tables["ItemResult"].Rows.Add(drI);
				}
				
				// Commentary entries are optional; when present, each becomes a CommentaryDetail
				// row keyed by the same RequestID.
				if (response.commentary != null)
				{
					for (int i = 0; i < response.commentary.Length; i++)
					{
						drI = ds.Tables["CommentaryDetail"].NewRow();
						drI["RequestID"] = new Guid(response.requestid);
						drI["Id"] = response.commentary[i].id;
						drI["Code"] = response.commentary[i].code;
						drI["Commentary"] = response.commentary[i].commentary;
						ds.Tables["CommentaryDetail"].Rows.Add(drI);
					}
				}
		}

		/// <summary>
		/// Same mapping as the SubmitClaimResponse3Type overload: header, then one ItemResult row
		/// per item, then optional commentary rows.
		/// </summary>
		private void AddClaimResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse4Type response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["ClaimResponse"].NewRow();
			
			drAdd["RequestID"] = new Guid(response.requestid);
			drAdd["ClaimID"] = response.claimid;
			drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
			drAdd["ClaimAmount"] = response.claimamount;
			drAdd["ClaimStatus"] = response.claimstatus;
			ds.Tables["ClaimResponse"].Rows.Add(drAdd);
			
			for (int i = 0; i < response.itemresult.Length; i++)
			{
				drI = ds.Tables["ItemResult"].NewRow();
				drI["RequestID"] = new Guid(response.requestid);
				drI["ItemID"] = int.Parse(response.itemresult[i].itemid);
				drI["ItemStatus"] = response.itemresult[i].status;
				drI["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
				ds.Tables["ItemResult"].Rows.Add(drI);
			}
			
			if (response.commentary != null)
			{
				for (int i = 0; i < response.commentary.Length; i++)
				{
					drI = ds.Tables["CommentaryDetail"].NewRow();
					drI["RequestID"] = new Guid(response.requestid);
					drI["Id"] = response.commentary[i].id;
					drI["Code"] = response.commentary[i].code;
					drI["Commentary"] = response.commentary[i].commentary;
					ds.Tables["CommentaryDetail"].Rows.Add(drI);
				}
			}
		}

		/// <summary>
		/// Pre-assessment claims go to PreAssessmentClaimResponse and carry no claim amount. Item
		/// rows may also hold diagnosis, treatment, tooth and position.
		/// </summary>
		private void AddPAClaimResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse3Type response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["PreAssessmentClaimResponse"].NewRow();
			
				drAdd["RequestID"] = new Guid(response.requestid);
				drAdd["ClaimID"] = response.claimid;
				drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
				drAdd["ClaimStatus"] = response.claimstatus;
				ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drAdd);
				
				for (int i = 0; i < response.itemresult.Length; i++)
				{
					drI = ds.Tables["ItemResult"].NewRow();
					drI["RequestID"] = new Guid(response.requestid);
					drI["ItemID"] = int.Parse(response.itemresult[i].itemid);
					drI["ItemStatus"] = response.itemresult[i].status;
					drI["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
					// Optional item fields are assigned only when non-null, so absent values keep
					// the column's default instead of receiving a null reference.
					if (response.itemresult[i].diagnosis != null)
						drI["Diagnosis"] = response.itemresult[i].diagnosis;
					if (response.itemresult[i].treatment != null)
						drI["Treatment"] = response.itemresult[i].treatment;
					if (response.itemresult[i].tooth != null)
						drI["Tooth"] = response.itemresult[i].tooth;
					if (response.itemresult[i].position != null)
						drI["Position"] = response.itemresult[i].position;
					ds.Tables["ItemResult"].Rows.Add(drI);
				}

				// Commentary is optional here too; a null array adds no CommentaryDetail rows.
				if (response.commentary != null)
				{
					for (int i = 0; i < response.commentary.Length; i++)
					{
						drI = ds.Tables["CommentaryDetail"].NewRow();
						drI["RequestID"] = new Guid(response.requestid);
						drI["Id"] = response.commentary[i].id;
						drI["Code"] = response.commentary[i].code;
						drI["Commentary"] = response.commentary[i].commentary;
						ds.Tables["CommentaryDetail"].Rows.Add(drI);
					}
				}
		}

		/// <summary>
		/// Same mapping as the PreAssessmentClaimResponse3Type overload, including the null-guarded
		/// optional item fields.
		/// </summary>
		private void AddPAClaimResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse4Type response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["PreAssessmentClaimResponse"].NewRow();
			
			drAdd["RequestID"] = new Guid(response.requestid);
			drAdd["ClaimID"] = response.claimid;
			drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
			drAdd["ClaimStatus"] = response.claimstatus;
			ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drAdd);
			
			for (int i = 0; i < response.itemresult.Length; i++)
			{
				drI = ds.Tables["ItemResult"].NewRow();
				drI["RequestID"] = new Guid(response.requestid);
				drI["ItemID"] = int.Parse(response.itemresult[i].itemid);
				drI["ItemStatus"] = response.itemresult[i].status;
				drI["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
				if (response.itemresult[i].diagnosis != null)
					drI["Diagnosis"] = response.itemresult[i].diagnosis;
				if (response.itemresult[i].treatment != null)
					drI["Treatment"] = response.itemresult[i].treatment;
				if (response.itemresult[i].tooth != null)
					drI["Tooth"] = response.itemresult[i].tooth;
				if (response.itemresult[i].position != null)
					drI["Position"] = response.itemresult[i].position;
				ds.Tables["ItemResult"].Rows.Add(drI);
			}

			if (response.commentary != null)
			{
				for (int i = 0; i < response.commentary.Length; i++)
				{
					drI = ds.Tables["CommentaryDetail"].NewRow();
					drI["RequestID"] = new Guid(response.requestid);
					drI["Id"] = response.commentary[i].id;
					drI["Code"] = response.commentary[i].code;
					drI["Commentary"] = response.commentary[i].commentary;
					ds.Tables["CommentaryDetail"].Rows.Add(drI);
				}
			}
		
		}

		/// <summary>
		/// The STB pre-assessment response produces one PreAssessmentSTBResponse header holding id,
		/// status and validity range, plus any commentary rows. It has no item loop, so no
		/// ItemResult rows are added.
		/// </summary>
		private void AddPASTBResponseRow_V4(ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type response, DataRow drResponse)
		{
			DataRow drI = null; // new rows (in ds).
			DataRow drAdd = ds.Tables["PreAssessmentSTBResponse"].NewRow();
			
				drAdd["RequestID"] = new Guid(response.requestid);
				drAdd["PatientSTBId"] = response.pastbid;
				drAdd["PatientSTBStatus"] = response.pastbstatus;
				// ValidFrom and ValidTo are stored as they come from the response, without
				// conversion.
				drAdd["ValidFrom"] = response.validfrom;
				drAdd["ValidTo"] = response.validto;
				drAdd["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
				ds.Tables["PreAssessmentSTBResponse"].Rows.Add(drAdd);
				
				// A null commentary array leaves the header as the only row added for this
				// response.
				if (response.commentary != null)
				{
					for (int i = 0; i < response.commentary.Length; i++)
					{
						drI = ds.Tables["CommentaryDetail"].NewRow();
						drI["RequestID"] = new Guid(response.requestid);
						drI["Id"] = response.commentary[i].id;
						drI["Code"] = response.commentary[i].code;
						drI["Commentary"] = response.commentary[i].commentary;
						ds.Tables["CommentaryDetail"].Rows.Add(drI);
					}
				}
		}
	}
}
