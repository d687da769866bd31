/*
 * Sends reverse-claim and pre-assessment-claim requests to the V2 Tanden web service and copies
 * decoded replies into ClaimResponse, PreAssessmentClaimResponse and ItemResult rows. It also
 * passes claim, contract and examination lookups through to TandenFetcher. Both senders read the
 * first SEClaimMessage row, reuse or create its request ID, attach the business's certificate and
 * call the service. A receipt marks the row submitted and saves it through
 * UpdateSeClaimMessageTable_V2 inside a SQL transaction. The lookups return null, or 0 for the
 * count, when the fetcher throws.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.IO;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

using OPUS.General;
using TandenV2 = OPUS.DataAccess.Dental.TandenV2;
using System.Collections.Generic;
using OPUS.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
	{
		/// <summary>
		/// Skickar ett retur-anspråk.
		/// </summary>
		/// <param name="businessID">Klinik som skickar returen.</param>
		/// <param name="organizationNo">Klinikens organisationsnummer.</param>
		/// <param name="ds">Dataset med anspråksinformation som ska returneras.</param>
		/// <returns>Dataset med uppdaterad anspråksinformation.</returns>
        public DataSet TandenReverseAndSaveClaimRequest(string strUserSSN, int businessID, string organizationNo, DataSet ds, ref SqlConnection sqlCon, ref SqlTransaction trans)
		{
			// Holds a null or error reply so that it is thrown after the try block. The status
			// update below therefore runs only for a usable reply.
			OpusException ex = null;
            // Initialize to avoid usage of unassigned local variable:
            TandenV2.ResponseType response = null;

            // When VerifyData_V2 rejects the inputs, the dataset is returned untouched and nothing
            // is sent.
            if (!this.VerifyData_V2(organizationNo, strUserSSN, "33399699", "193801033907"))
                return ds;
			
			try
			{
				// Only the first SEClaimMessage row is sent, and with no rows the dataset comes
				// back untouched. A missing table throws inside the try and is rewrapped by the
				// catch below.
				if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
					return ds;

				TandenV2.ReverseClaimRequestType request = new TandenV2.ReverseClaimRequestType();
				TandenV2.TandenService serviceInstance = new TandenV2.TandenService(UrlEndpoint, WSCriticalTimeout);
				
				serviceInstance.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

				DataRow dr = null;
                dr = ds.Tables["SEClaimMessage"].Rows[0];
				
				// An existing RequestID is reused, so a resend keeps the same ID. Otherwise a new
				// Guid is written back into the row, so the dataset carries the ID even if the
				// call then fails.
				if (dr["RequestID"] != DBNull.Value)
				{
					request.requestid = dr["RequestID"].ToString();
				}
				else
				{
					request.requestid = Guid.NewGuid().ToString();
					dr["RequestID"] = new Guid(request.requestid);
				}

				// The claim to reverse is identified by the row's OriginalClaimID, not its
				// ClaimID.
				request.claimid = dr["OriginalClaimID"].ToString();

				request.productname = _productname;
				request.versionnumber = _productVersion;
				// Hyphens and spaces are stripped, so "123 456-7890" is sent as "1234567890". The
				// user ID below only loses its hyphens.
				request.organizationnumber = organizationNo.Replace("-","");
				request.organizationnumber = request.organizationnumber.Replace(" ","");

				request.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
				request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");

				request.shsinvokedinterface = TandenV2.RequestTypeShsinvokedinterface.ReverseClaimv1;
				request.shsinvokedinterfaceSpecified = true;
				
				//Call WebService
                response = serviceInstance.FKTVReverseClaimv1(request);
				
				//Get response and check for correctness.
				if (response == null)
				{
					//Error: No response from webservice
					ex = new OpusException("The webservice returned null-value!",OpusExceptionType.WebService);	
				}

				else if (response.GetType() == typeof(TandenV2.ErrorResponseType))
				{
					//Error occured when calling WebService
                    ex = GetOpusException_V2((TandenV2.ErrorResponseType)response, true);					
				}
				
			}
			catch (Exception exc)
			{
				OpusException opusException = null;
				// Exceptions are matched on their exact runtime type, so subclasses fall through
				// to the general branch. An OpusException raised inside the try is rethrown
				// unchanged.
				if (exc.GetType() == typeof(WebException))
				{
					opusException = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)exc);
					
				}

				else if (exc.GetType() == typeof(SoapException))
				{
					SoapException soapEx = (SoapException)exc;
					// The SOAP fault's Detail text becomes the OpusException message.
					opusException = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);

				}
				else if (exc.GetType() == typeof(OpusException))
				{
					opusException = (OpusException)exc;
				}
				else
				{
					opusException = new OpusException(exc.Message, OpusExceptionType.ServerGeneral, exc);
					
				}

				throw opusException;
			}
			
			if(ex != null)
				throw ex; //Exit if error occured or no response.
			
			//Update Status.
			try
			{
                // A reply that is neither null nor an error is taken to be a receipt. Any other
                // type throws here and reaches the catch below.
                TandenV2.ReceiptType receipt = (TandenV2.ReceiptType)response;

                DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];

				// RequestID is overwritten with the ID echoed in the receipt, and the row is
				// stamped as submitted at local time.
				dr["RequestID"] = new Guid(receipt.requestid);
				dr["Submitted"] = true;
				dr["SubmittedDate"] = DateTime.Now; //Setting submitted time

                // Opens a new connection and transaction and hands both back through the ref
                // parameters, replacing whatever the caller passed in. The transaction is not
                // committed here. On success the caller receives the open connection and pending
                // transaction and must commit and close them.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();
                trans = sqlCon.BeginTransaction();

                UpdateSeClaimMessageTable_V2(ref sqlCon, ref trans, ref ds);

                return ds;
			}
			catch (Exception ex2)
			{
                // On failure the transaction in trans is rolled back, the connection is closed and
                // both refs are set to null. This also hits a transaction the caller passed in, if
                // the failure happens before a new one is opened.
                if (trans != null)
                {
                    trans.Rollback();
                    sqlCon.Close();
                    trans = null;
                    sqlCon = null;
                }

                throw ex2;
			}
		}

        /// <summary>
        /// Runs TandenModifier.SaveSEClaimMessage_V2 on the given connection and transaction and
        /// replaces ds with the dataset it returns. Committing is left to the caller. The only
        /// return is true, so failures surface only as exceptions.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;

            ds = tandenModifier.SaveSEClaimMessage_V2(ref sqlConn, ref sqlTransaction, ds);

            return true;
        }

        /// <summary>
        /// Skickar ett förhandsbedömningsanspråk till Tandvårdstjänsten och när svaret returneras så uppdateras requestid i dataset för anspråket.
        /// </summary>
        /// <param name="strUserSSN">Vårdgivaren som skickar anspråket.</param>
        /// <param name="businessID">Klinik som skickar anspråket.</param>
        /// <param name="organizationNo">Organisationsnummer för kliniken.</param>
        /// <param name="ds">Anspråksinformation som ska skickas.</param>
        /// <returns>Anspråkets requestid om allt gick bra, annars Guid.Empty.</returns>
        public virtual Guid TandenPreAssessmentClaimRequest_V2(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenV2.PreAssessmentClaimRequest2Type request = new TandenV2.PreAssessmentClaimRequest2Type();
            OpusException ex = null;

            TandenV2.ResponseType response = null;
            
            // With no SEClaimMessage rows the method returns Guid.Empty before anything is sent.
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return Guid.Empty;

                // Starts as a social security number. GetPatientIdentity_V2 may change it through
                // the ref argument, and the final value is sent as ItemElementName next to the
                // identity string.
                TandenV2.ItemChoiceType3 itemChoiceType = TandenV2.ItemChoiceType3.socialsecuritynumber;

                TandenV2.TandenService serviceInstance = new TandenV2.TandenService(UrlEndpoint, WSCriticalTimeout);

                serviceInstance.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

				DataRow dr = null;
				DataRow drTreatments = null;

                string patientIdentity = "";

                dr = ds.Tables["SEClaimMessage"].Rows[0];
                // PatientActor_ID is cast straight to int, so a DBNull there throws and is
                // rewrapped by the catch below.
                patientIdentity = this.GetPatientIdentity_V2((int)dr["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
					
                if (dr["RequestID"] != DBNull.Value)
                {
                    request.requestid = dr["RequestID"].ToString();
                }
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(request.requestid);
                }

                // The request ID is sent again as the external ID.
                request.externalid = request.requestid;
				
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-","");
                request.organizationnumber = request.organizationnumber.Replace(" ","");
				
                request.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-","");

                request.shsinvokedinterface = TandenV2.RequestTypeShsinvokedinterface.PreAssessmentClaimv2;

                request.ItemElementName = itemChoiceType;
                request.Item = patientIdentity;

                // A claim ID is sent only when the row holds a non-null, non-zero ClaimID.
                if(dr["ClaimID"] != DBNull.Value && (int)dr["ClaimID"] != 0)
                {
                     request.claimid = Functions.NotDBNullString(dr["ClaimID"]).ToString();
                }

                request.shsinvokedinterfaceSpecified = true;

                // The array gets one entry per SEClaimMessageTreatments row, in row order, and
                // each entry's item ID is the row's Record_ID.
                request.treatment = new TandenV2.PreAssessmentClaimRequest2TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0 ; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    drTreatments = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request.treatment[i] = new TandenV2.PreAssessmentClaimRequest2TypeTreatment();
                    request.treatment[i].itemid = Functions.NotDBNullInt(drTreatments["Record_ID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, so "12"
                    // becomes "0012". Codes that are longer stay as they are.
                    request.treatment[i].diagnosis = Functions.NotDBNullString(drTreatments["DiagnosisCode"]).PadLeft(4, '0');
                    request.treatment[i].treatment = Functions.NotDBNullString(drTreatments["TreatmentCode"]);

                    // An alternate treatment is sent only when the column holds a non-empty value.
                    // Otherwise the field is left unset.
                    if (drTreatments["AlternateTreatmentCode"] != DBNull.Value && drTreatments["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        request.treatment[i].alternatetreatment = Functions.NotDBNullString(drTreatments["AlternateTreatmentCode"]);
                    }

                    // A null tooth is sent as "NA".
                    if (drTreatments["Tooth"] != DBNull.Value)
                    { 
                        request.treatment[i].tooth = Functions.NotDBNullString(drTreatments["Tooth"]);
                    }
                    else
                    { 
                        request.treatment[i].tooth = "NA";
                    }

                    // Position becomes "NA" both when the column is null and when it is empty.
                    if(drTreatments["Position"] != DBNull.Value)
                    {
                        if(drTreatments["Position"].ToString().Length > 0)
                        {
                            request.treatment[i].position = Functions.NotDBNullString(drTreatments["Position"]);
                             
                        }
                        else
                        {
                            request.treatment[i].position ="NA";
                        }

                    }
                    else
                    {
                        request.treatment[i].position ="NA";
                    }
                    // Math.Round on a decimal rounds halves to the even neighbour, so 149.5
                    // becomes 150 and 150.5 also becomes 150.
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatments["Price"])).ToString();
                }

                //Call webservice and wait for response.
                response = serviceInstance.FKTVPreAssessmentClaimv2(request);

                //Check response
                if (response == null)
                {
                    //Error: No response from webservice
                    ex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(TandenV2.ErrorResponseType))
                {
                    //Error occured when calling WebService
                   ex = GetOpusException_V2((TandenV2.ErrorResponseType)response, true);
                }
            }

            catch (Exception exc)
            {
                OpusException opusException = null;
                // Uses the same exact-type mapping as TandenReverseAndSaveClaimRequest.
                if (exc.GetType() == typeof(WebException))
                {
                    opusException = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)exc);

                }
                else if (exc.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)exc;
                    opusException = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);

                }
                else if (exc.GetType() == typeof(OpusException))
                {
                    opusException = (OpusException)exc;
                }
                else
                {
                    opusException = new OpusException(exc.Message, OpusExceptionType.ServerGeneral, exc);

                }

                throw opusException;
            }

            if (ex != null)
                throw ex; //Exit if error occured or no response.
			
            //Update Status.
            try
            {
                // Only a ReceiptType reply updates the database. Any other non-error reply leaves
                // the dataset as it is and returns Guid.Empty.
                if (response.GetType() == typeof(TandenV2.ReceiptType))
                {
                    SqlTransaction sqlTran = null;
                    SqlConnection sqlCon = null;

                    // Unlike the reverse request, this method owns its transaction. It commits
                    // here, rolls back on failure and closes the connection in finally, so nothing
                    // is left open for the caller.
                    try
                    {
                        DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];
					
                        // PatientID takes the identity string that was actually sent, and
                        // RequestID takes the sent ID as text.
                        dr["PatientID"] = request.Item;
                        dr["RequestID"] = request.requestid;
                        dr["Submitted"] = true;
                        dr["SubmittedDate"] = DateTime.Now; //Setting submitted time
                        dr["PreAssessmentClaimStatus"] = 2; //PreprocessingStatus ProcessCompleted

                        //////BeginTransaction
                        sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                        sqlCon.Open();
                        sqlTran = sqlCon.BeginTransaction();

                        UpdateSeClaimMessageTable_V2(ref sqlCon, ref sqlTran, ref ds);

                            sqlTran.Commit();					
					
                            // The returned Guid is the ID that was sent, not one read from the
                            // receipt.
                            return new Guid(request.requestid);
                        }
                        catch (Exception ex2)
                        {
                            if (sqlTran != null)
                            {
                                sqlTran.Rollback();
                            }

				            throw ex2;
                        }
                        finally
                        {
                            if (sqlCon != null)
                            {
                                sqlCon.Close();
                            }
                        }
                    }
                
				else
					return Guid.Empty;
			}
			catch (Exception ex3)
			{
                throw ex3;
			}
        }
			


        /// <summary>
        /// Copies a reverse-claim reply into a new ClaimResponse row. ClaimID takes the correction
        /// case ID and the status comes from the reply. The caller's dataset must already hold the
        /// ClaimResponse table with these columns.
        /// </summary>
        private void AddClaimResponseRow_V2(ref DataSet ds, TandenV2.ReverseClaimResponseType response, DataRow drResponse)
        {
            DataRow dr = ds.Tables["ClaimResponse"].NewRow();

            dr["RequestID"] = new Guid(response.requestid);
            dr["ClaimID"] = response.correctioncaseid;
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            dr["ClaimStatus"] = response.status;
            ds.Tables["ClaimResponse"].Rows.Add(dr);
        }

        /// <summary>
        /// Adds a ClaimResponse row with status 1. When the reply lists failed reimbursements, it
        /// adds one ItemResult row with status "D" per failed item and changes the status to 2. A
        /// non-null but empty list still sets 2.
        /// </summary>
        private void AddClaimResponseRow_V2(ref DataSet ds, TandenV2.ClaimResponseType response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            

            DataRow dr = ds.Tables["ClaimResponse"].NewRow();

            dr["RequestID"] = new Guid(response.requestid);
            dr["ClaimID"] = response.claimid;
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            dr["ClaimStatus"] = 1;

            // An empty claim amount is stored as 0. Any other text is parsed by decimal.Parse in
            // the current culture and throws if it is not a number.
            if (response.claimamount != "")
            {
                dr["ClaimAmount"] = decimal.Parse(response.claimamount);
            }
            else
            {
                dr["ClaimAmount"] = 0;
            }
            ds.Tables["ClaimResponse"].Rows.Add(dr);

            if (response.failedreimbursement != null)
            {
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    drItemResult = ds.Tables["ItemResult"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    // Item IDs must be integer text, or int.Parse throws and leaves the rows added
                    // so far in the tables.
                    drItemResult["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    drItemResult["ItemStatus"] = "D";
                    drItemResult["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;
                    ds.Tables["ItemResult"].Rows.Add(drItemResult);
                }
                // The row is already in the table, so this change applies to the stored row.
                dr["ClaimStatus"] = 2;
            }
        }

        /// <summary>
        /// Takes amount and status straight from the reply and adds one ItemResult row per
        /// itemresult entry, each with its own status. It expects itemresult to be non-null.
        /// </summary>
        private void AddClaimResponseRow_V2(ref DataSet ds, TandenV2.SubmitClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            

            DataRow dr = ds.Tables["ClaimResponse"].NewRow();

            dr["RequestID"] = new Guid(response.requestid);
            dr["ClaimID"] = response.claimid;
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            dr["ClaimAmount"] = response.claimamount;
            dr["ClaimStatus"] = response.claimstatus;
            ds.Tables["ClaimResponse"].Rows.Add(dr);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }
        }

        /// <summary>
        /// Pre-assessment counterpart of the failed-reimbursement overload, writing to
        /// PreAssessmentClaimResponse without setting a status. A null failedreimbursement adds no
        /// ItemResult rows.
        /// </summary>
        private void AddPAClaimResponseRow_V2(ref DataSet ds, TandenV2.PreAssessmentClaimResponseType response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            
            DataRow dr = ds.Tables["PreAssessmentClaimResponse"].NewRow();

            dr["RequestID"] = new Guid(response.requestid);
            dr["ClaimID"] = response.claimid;
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(dr);

            if (response.failedreimbursement != null)
            {
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    drItemResult = ds.Tables["ItemResult"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    drItemResult["ItemStatus"] = "D";
                    drItemResult["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;
                    ds.Tables["ItemResult"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Like the SubmitClaimResponse2Type overload but for PreAssessmentClaimResponse. Status
        /// comes from the reply, and every itemresult entry becomes an ItemResult row tied to the
        /// claim by RequestID.
        /// </summary>
        private void AddPAClaimResponseRow_V2(ref DataSet ds, TandenV2.PreAssessmentClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;

            DataRow dr = ds.Tables["PreAssessmentClaimResponse"].NewRow();

            dr["RequestID"] = new Guid(response.requestid);
            dr["ClaimID"] = response.claimid;
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            dr["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(dr);


            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }
        }
			
        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="clinicID">ClinicID to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
        public virtual DataSet GetClaimMessageByClinicID_V2(string clinicID)
        {
            // Any exception from the fetcher yields null, so null means a failed lookup. The
            // getters below follow the same pattern.
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetClaimMessageByClinicID_V2(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

			
        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="clinicID">ClinicID to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
		public DataSet GetClaimMessageInfoByClinicID_V2(string clinicID, int fkActorID, bool includeTreated)
		{
			try
			{
				TandenFetcher tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = this.LoginInfo;
                // The fkActorID and includeTreated filters are passed to the fetcher unchanged.
                return tandenFetcher.GetClaimMessageInfoByClinicID_V2(clinicID, fkActorID, includeTreated);
			}
			catch (Exception)
			{
				return null;
			}
		}

        public DataSet GetSubscriptionInfoByClinicID_V2(string clinicID, int fkActorID)
		{
			try
			{
				TandenFetcher tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSubscriptionInfoByClinicID_V2(clinicID, fkActorID);
			}
			catch (Exception)
			{
				return null;
			}
		}

        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="clinicID">ClinicID to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
        public virtual DataSet GetUnHandledClaimMessageByClinicID_V2(string clinicID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetUnHandledClaimMessageByClinicID_V2(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetDentalCareContractsByClinicID_V2(string clinicID, List<short> treated)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                // The treated list is passed on as given, and any exception yields null.
                return tandenFetcher.GetDentalCareContractsByClinicID_V2(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }
        }
			
        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="ID">The Record_ID to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
        public virtual DataSet GetClaimMessageByID_V2(int ID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetClaimMessageByID_V2(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }
			
        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="recordID">The Record_ID:s to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
        public virtual DataSet GetClaimMessageByRecordID_V2(List<int> recordID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                // The whole list of record IDs goes to the fetcher in one call.
                return tandenFetcher.GetClaimMessageByRecordID_V2(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }
			
        /// <summary>
        /// Gets a claimmessage record from database
        /// </summary>
        /// <param name="recordID">The Record_ID:s to filter with</param>
        /// <returns>SeClaimMessage dataset</returns>
        public virtual DataSet GetNewClaimMessageByRecordID_V2(List<int> recordID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetNewClaimMessageByRecordID_V2(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Count all claims that are recorded before a certain date.
        /// </summary>
        /// <param name="ClinicID">ClinicID the claims have to be under.</param>
        /// <param name="PatientID">PatientID the claims have to be from.</param>
        /// <param name="date">All claims have to be before this date.</param>
        /// <returns>Number of claims or 0 if error occured.</returns>
        public int CountPreviousClaims_V2(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                // A failure returns 0, which callers cannot tell apart from having no earlier
                // claims.
                return tandenFetcher.CountPreviousClaims_V2(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        public virtual DataSet GetDentalExaminationById_V2(int ExaminationID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                // The examination ID is passed through unchanged, and any exception yields null.
                return tandenFetcher.GetDentalExaminationById_V2(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }
        }
	}
}
