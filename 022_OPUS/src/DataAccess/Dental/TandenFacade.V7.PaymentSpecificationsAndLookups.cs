/*
 * Holds the private row builders and helpers that this facade's payment specification methods
 * call, plus thin lookups. The two row builders add one PaymentSpecificationResponse row per
 * deserialized message and one ReimbursedClaim row per claim into a DataSet whose tables the
 * caller must already have created with matching columns. Error handling turns either an
 * ErrorResponseType or a SOAP fault's detail XML into an OpusException whose ErrorTable lists each
 * error. The Data Fetching lookups wrap single TandenFetcher calls and return null, -1 or an empty
 * DataSet when the fetch throws, and VerifyData_V7 throws for the first blank required value.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.Xml;

using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
	{
		#region Payment specification response

		/// <summary>
		/// Records only the message ID of a response whose stored bytes were empty; ds must already
		/// contain a MissingXML table with that column, as GetPaymentSpecificationResponse_V7
		/// creates it.
		/// </summary>
		private void AddPaymentMissingXML(ref DataSet ds, DataRow drResponse)
		{
			DataRow nrow = ds.Tables["MissingXML"].NewRow();
			nrow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];

			ds.Tables["MissingXML"].Rows.Add(nrow);
		}

		/// <summary>
		/// Maps a Response3 message to one header row and its reimbursed claims to claim rows.
		/// SeFKResponseMessageRequestID is parsed from the stored row's SeFKResponseMessageGUID
		/// text, while RequestID is parsed from the message's own requestid; both must be valid
		/// GUID strings or the Guid constructor throws FormatException.
		/// </summary>
		private void AddPaymentResponseRow_V7(ref DataSet ds, PaymentSpecificationResponse3Type response, DataRow drResponse)
		{

			DataRow nrow = ds.Tables["PaymentSpecificationResponse"].NewRow();
			DataRow reimbursedRow = null;

			nrow["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
			nrow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];

			nrow["RequestID"] = new Guid(response.requestid);
			nrow["ClinicID"] = response.clinicid;
			nrow["PaymentID"] = response.paymentid;

			nrow["TotalAmount"] = response.totalamount;
			nrow["TotalMunicipalAmount"] = response.totalmunicipalamount;

			nrow["IssueDate"] = response.issuedate;
			nrow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];


			// The header is added before the claims are processed, so an exception inside the
			// claim loop leaves this header in ds without all of its claim rows.
			ds.Tables["PaymentSpecificationResponse"].Rows.Add(nrow);

			if (response.reimbursedclaim != null)
			{
				for (int i = 0; i < response.reimbursedclaim.Length; i++)
				{
					reimbursedRow = ds.Tables["ReimbursedClaim"].NewRow();

					reimbursedRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
					// Each claim row repeats the payment ID, request ID and message ID of its
					// header, since these values are its only link back to it.
					reimbursedRow["Payment_ID"] = response.paymentid;
					reimbursedRow["RequestID"] = new Guid(response.requestid);
					reimbursedRow["ClaimID"] = response.reimbursedclaim[i].claimid;

					reimbursedRow["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
					reimbursedRow["MunicipalAmount"] = response.reimbursedclaim[i].municipalamount;

					// PatientIdentity and OriginalClaimID stay DBNull when the message leaves them
					// null.
					if (response.reimbursedclaim[i].Item != null)
					{
						reimbursedRow["PatientIdentity"] = response.reimbursedclaim[i].Item;
					}
					if (response.reimbursedclaim[i].originalclaimid != null)
					{
						reimbursedRow["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
					}
					ds.Tables["ReimbursedClaim"].Rows.Add(reimbursedRow);
				}
			}
		}

		/// <summary>
		/// Same mapping as AddPaymentResponseRow_V7 but for the Response2 shape, from which no
		/// municipal amount is read; both municipal columns are set to 0, so both shapes fill the
		/// same columns.
		/// </summary>
		private void AddPaymentResponseRow_V7_Response2Type(ref DataSet ds, PaymentSpecificationResponse2Type response, DataRow drResponse)
		{

			DataRow nrow = ds.Tables["PaymentSpecificationResponse"].NewRow();
			DataRow reimbursedRow = null;

			nrow["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
			nrow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];

			nrow["RequestID"] = new Guid(response.requestid);
			nrow["ClinicID"] = response.clinicid;
			nrow["PaymentID"] = response.paymentid;

			nrow["TotalAmount"] = response.totalamount;
			nrow["TotalMunicipalAmount"] = 0;

			nrow["IssueDate"] = response.issuedate;
			nrow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];


			ds.Tables["PaymentSpecificationResponse"].Rows.Add(nrow);

			if (response.reimbursedclaim != null)
			{
				for (int i = 0; i < response.reimbursedclaim.Length; i++)
				{
					reimbursedRow = ds.Tables["ReimbursedClaim"].NewRow();

					reimbursedRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
					reimbursedRow["Payment_ID"] = response.paymentid;
					reimbursedRow["RequestID"] = new Guid(response.requestid);
					reimbursedRow["ClaimID"] = response.reimbursedclaim[i].claimid;

					reimbursedRow["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
					reimbursedRow["MunicipalAmount"] = 0;

					if (response.reimbursedclaim[i].Item != null)
					{
						reimbursedRow["PatientIdentity"] = response.reimbursedclaim[i].Item;
					}
					if (response.reimbursedclaim[i].originalclaimid != null)
					{
						reimbursedRow["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
					}
					ds.Tables["ReimbursedClaim"].Rows.Add(reimbursedRow);
				}
			}
		}
		#endregion

		#region Get payment specification response by ID
		
		#endregion

		#region Reset

		/// <summary>
		/// Issues one claim reset per reimbursed claim with an empty patient SSN and returns true
		/// only when at least one claim was listed; a null or empty claim array leaves the result
		/// false. The modifier is passed by ref but is never replaced.
		/// </summary>
		private bool ResetPaymentSpecRow_V7(PaymentSpecificationResponse3Type response, ref TandenModifier modifier)
		{
			bool retVal = false;
			if (response.reimbursedclaim != null)
			{
				for (int i = 0; i < response.reimbursedclaim.Length; i++)
				{
					string patientSSN = "";
					modifier.ResetSeClaimMessageTreated_V3(patientSSN, response.reimbursedclaim[i].claimid);
					retVal = true;
				}
			}
			return retVal;
		}
		
		#endregion

		#region CheckPatients

		/// <summary>
		/// Builds a not-eligible CheckPatientResponse6Type that carries only the given organization
		/// number, with a zero high-cost amount, all three high-cost dates set to one fixed early
		/// value, null atb and subscription, DateTime.MinValue as birthdate, and the empty GUID's
		/// string form as request ID.
		/// </summary>
		public CheckPatientResponse6Type GetEmptyPatientResponseType_V7(DateTime birthDate, string orgNo)
		{
			HighCostDetails2Type highCostDetails = new HighCostDetails2Type();

			highCostDetails.amount = Decimal.Zero;
			highCostDetails.lasttreatmentdate = new DateTime(1901, 01, 01);
			highCostDetails.startdate = new DateTime(1901, 01, 01);
			highCostDetails.enddate = new DateTime(1901, 01, 01);

			CheckPatientResponse6Type response = new CheckPatientResponse6Type();

			response.atb = null;
			response.birthdate = DateTime.MinValue;
			response.eligble = false;
			response.highcostdetails = highCostDetails;
			response.organizationnumber = orgNo;
			Guid moc = Guid.Empty;
			response.requestid = moc.ToString();
			response.subscription = null;

			return response;
		}
		#endregion
		#region GetErrorResponse


		/// <summary>
		/// Turns an ErrorResponseType into an OpusException with one ErrorTable row per error. When
		/// createErrorMessage is true the message joins every errortext with a trailing newline, so
		/// errors "A" and "B" give "A\nB\n"; when false it is empty. A null error array yields an
		/// exception with an empty message and no rows added.
		/// </summary>
		public OpusException GetOpusException_V7(ErrorResponseType errorResponse, bool createErrorMessage)
		{
			OpusException oe = new OpusException("");
			DataRow dr = null;

			string msg = "";
			if (errorResponse.error != null)
			{
				if (createErrorMessage)
				{
					for (int i = 0; i < errorResponse.error.Length; i++)
					{
						msg += errorResponse.error[i].errortext + "\n";
					}
				}
				oe = new OpusException(msg);
				for (int i = 0; i < errorResponse.error.Length; i++)
				{
					dr = oe.ErrorTable.NewRow();
					dr["ErrorCode"] = errorResponse.error[i].errorcode;
					dr["Errortext"] = errorResponse.error[i].errortext;
					dr["ErrorDetail"] = errorResponse.error[i].errordetails;
					oe.ErrorTable.Rows.Add(dr);
				}
			}
			return oe;
		}
		/// <summary>
		/// Builds an OpusException from a SOAP fault, using the fault message plus the detail's
		/// inner text as its message, passing the fault to the constructor, and typing it as a web
		/// service error. Each error child of the FK.TV.ErrorResponse node becomes one ErrorTable
		/// row, with error-code, error-text and error-details copied only when that element has a
		/// first child.
		/// </summary>
		public OpusException GetOpusException_V7(System.Web.Services.Protocols.SoapException errorResponse, bool createErrorMessage)
		{
			OpusException oe = new OpusException(errorResponse.Message + "\n" + (errorResponse.Detail != null ? errorResponse.Detail.InnerText : ""),errorResponse);
			oe.ExceptionType = OpusExceptionType.WebService;
			oe.ExceptionSubType = OpusExceptionSubType.FKTVR2008;
			DataRow dr = null;

			System.Xml.XmlNode xNode = null;
			// The Detail null test sits in the loop condition, so a fault without detail skips the
			// search and leaves xNode null; if several children match, the last one is kept.
			for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
			{
				if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
					xNode = errorResponse.Detail.ChildNodes[i];
			}

			if (xNode != null)
			{
				for (int i = 0; i < xNode.ChildNodes.Count; i++)
				{
					if (xNode.ChildNodes[i].Name == "error")
					{
						dr = oe.ErrorTable.NewRow();

						for (int y = 0; y < xNode.ChildNodes[i].ChildNodes.Count; y++)
						{
							if (xNode.ChildNodes[i].ChildNodes[y].Name == "error-code" && xNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
							{
								dr["ErrorCode"] = xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
							}
							if (xNode.ChildNodes[i].ChildNodes[y].Name == "error-text" && xNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
							{
								dr["ErrorText"] = xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
							}
							if (xNode.ChildNodes[i].ChildNodes[y].Name == "error-details" && xNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
							{
								dr["ErrorDetail"] = xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
							}
						}
						oe.ErrorTable.Rows.Add(dr);
					}
				}
			}
			return oe;
		}

		/// <summary>
		/// Returns the integer code of the first error-code element that has a child node, scanning
		/// error elements in order. It returns 0 when there is no detail, no such element, or a
		/// code that Functions.IsInteger rejects; codes "abc" then "42" give 0, because the first
		/// code found decides.
		/// </summary>
		private int GetFirstErrorMessageCode_V7(System.Web.Services.Protocols.SoapException errorResponse)
		{
			System.Xml.XmlNode xNode = null;

			for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
			{
				if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
					xNode = errorResponse.Detail.ChildNodes[i];
			}

			if (xNode != null)
			{
				for (int i = 0; i < xNode.ChildNodes.Count; i++)
				{
					if (xNode.ChildNodes[i].Name == "error")
					{
						for (int y = 0; y < xNode.ChildNodes[i].ChildNodes.Count; y++)
						{
							if (xNode.ChildNodes[i].ChildNodes[y].Name == "error-code" && xNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
							{
								if (xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value == null)
									return 0;

								if (OPUS.General.Functions.IsInteger(xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value))
									return int.Parse(xNode.ChildNodes[i].ChildNodes[y].FirstChild.Value);
								
								return 0;
							}
						}
					}
				}
			}
			return 0;
		}

		#endregion
		#region CheckPatients

		#endregion

		#region DentalCareContract

		/// <summary>
		/// Forwards the new end date of a dental care contract to the modifier's V4 update; unlike
		/// the lookups, exceptions are not caught here.
		/// </summary>
		public void UpdateAfterChangedEndDateOfDentalCareContract_V7(int actorID, int seDentalCareContractId, DateTime endDate)
		{
				TandenModifier modifier = new TandenModifier();
				modifier.LoginInfo = this.LoginInfo;
				modifier.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
		}

		#endregion

		#region "Data Fetching"
		/// <summary>
		/// Like the lookups that follow, builds a fetcher with this facade's LoginInfo, forwards to
		/// one fetcher query and turns any exception into a null result.
		/// </summary>
		public DataSet GetSeFKResponseMessageByID_V7(int messageID)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeFKResponseMessageByID_V3(messageID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}



		public DataSet GetSeFKATBByActorID_V7(int actorID)
		{

			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeFKATBByActorID_V3(actorID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetSeFKPatientByActors_V7(DataSet ds, string PatientTableName, string patientPK)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet CheckTVRRecord_V7(int seClaimMessageID)
		{
			DataSet resultSet = null;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.CheckTVRRecord_V3(seClaimMessageID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetSeDentalCareContractByID_V7(int ID)
		{

			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeDentalCareContractByID_V3(ID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V7(int seDentalCareContractId, Guid messageGuid)
		{

			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetSeDentalCareContractByBusiness_V7(int businessID)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeDentalCareContractByBusiness_V3(businessID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet CheckUniqueBusinessClinicID_V7(string clinicID, int businessID)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetDentalConractInfoByID_V7(int fkActorID, List<string> ID)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetDentalConractInfoByID_V3(fkActorID, ID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		public DataSet GetClaimInvoiceInfoByID_V7(int fkActorID, List<string> claims)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		/// <summary>
		/// Returns -1 instead of null when the fetch throws, so callers must treat -1 as no result.
		/// </summary>
		public int GetFaktIDByFKResponseMessageID_V7(int SeFKResponseMessageID)
		{
			int customerID;

			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;
				customerID = fetcher.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
			}
			catch (Exception e)
			{
				return -1;
			}
			return customerID;
		}

		#endregion "Data Fetching"



		/// <summary>
		/// Unlike the lookups above, a failed fetch returns an empty DataSet with no tables, so
		/// looking up a table by name on it yields null.
		/// </summary>
		public DataSet GetDentalCareContractByPatientID_V7(int patientID, DentalCareContractCreationType type)
		{
			DataSet result;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				result = fetcher.GetSeDentalCareContractByPatientID_V3(patientID, type);
			}
			catch (Exception e)
			{
				return new DataSet();
			}
			return result;
		}

		#region CertificateHandling

		/// <summary>
		/// Uses a CertificateFetcher rather than TandenFetcher; any exception yields null.
		/// </summary>
		public DataSet GetCertificateList_V7()
		{
			try
			{
				CertificateFetcher fetcher = new CertificateFetcher();
				fetcher.LoginInfo = this.LoginInfo;
				return fetcher.GetCertificateList();
			}
			catch
			{
				return null;
			}
		}

		#endregion

		#region Message Handler Helpers
		/// <summary>
		/// Checks the four required values in a fixed order and throws an OpusException of type
		/// Tanden for the first one that is empty or whitespace, its message being the shared
		/// prefix plus text naming that value. A null argument throws NullReferenceException from
		/// Trim before any OpusException is built, and true is returned only when all four are
		/// filled.
		/// </summary>
		private bool VerifyData_V7(string orgNr, string userID, string clinicID, string dentistID)
		{
			string msg = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";
			if (orgNr.Trim() == "")
				throw new OpusException(msg + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden);
			else if (userID.Trim() == "")
				throw new OpusException(msg + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
			else if (clinicID.Trim() == "")
				throw new OpusException(msg + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
			else if (dentistID.Trim() == "")
				throw new OpusException(msg + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
			else
				return true;
		}

		#endregion
	}
}
