/*
 * Sends four kinds of V7 Tanden web-service request: claim reversal, pre-assessment claim, STB
 * pre-assessment and statistical visit. Each method first builds the request from DataSet or
 * DataRowView rows, then calls the service with the business unit's client certificate. A null
 * reply or a V7.ErrorResponseType reply becomes an OpusException. Only after a reply that is not
 * an error does the method mark the row submitted and save it through a modifier class, so the
 * database changes only after the service has answered. GetMessageResponseType_V7 upgrades older
 * message responses step by step to V7, and the AddClaimResponseRow_V7 overloads copy reversal
 * responses into ClaimResponse and CommentaryDetail rows.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;
using V2 = OPUS.DataAccess.Dental.TandenV2;
using V3 = OPUS.DataAccess.Dental.TandenV3;
using V4 = OPUS.DataAccess.Dental.TandenV4;
using V5 = OPUS.DataAccess.Dental.TandenV5;
using V6 = OPUS.DataAccess.Dental.TandenV6;
using V7 = OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Tanden V7
        #region TandenReverseAndSaveClaimRequest
        /// <summary>
        /// Reverserar och sparar fakturan i SE_ClaimMessage. SE_ClaimMessageRecords sparas inte.
        /// </summary>
        /// <param name="strUserSSN">Användarens CPR-nr</param>
        /// <param name="businessID">Företagsid</param>
        /// <param name="organizationNo">Organisationsnr</param>
        /// <param name="ds">FakRow som skall reverseras</param>
        /// <returns>DataRow reverserad faktura</returns>
        public System.Data.DataSet TandenReverseAndSaveClaimRequest_V7(string strUserSSN, int businessID, string organizationNo, System.Data.DataSet ds, ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {
            #region Init Variables
            OpusException webException = null;

            V7.ResponseType response = null;
            #endregion

            // If VerifyData_V7 rejects the organization and user values, the dataset goes back
            // unchanged. No service call is made and no exception is thrown.
            if (!VerifyData_V7(organizationNo, strUserSSN, "YOUR_VENDOR_ORGANIZATION_NO", "YOUR_VENDOR_USER_ID"))
            {
                // The caller gets back the same dataset it passed in, so it cannot tell a skipped
                // reversal from a completed one by the return value alone.
                return ds;
            }

            try
            {
                #region Return Value 
                #endregion

                #region Webservice Objects
                // Without a claim row there is nothing to reverse, so the dataset is returned
                // untouched and the ref connection and transaction are left as they were.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                V7.ReverseClaimRequestType request = new V7.ReverseClaimRequestType();
                V7.TandenService service = new V7.TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                #endregion

                #region Variablers och Objekt
                DataRow drFak = null;
                drFak = ds.Tables["SEClaimMessage"].Rows[0];
                #endregion

                #region Receipt
                // A RequestID already stored on the row is reused, so the same claim keeps the
                // same id if it is sent again. Otherwise a new Guid is created and written back to
                // the row, so the row and the request carry the same value.
                if (drFak["RequestID"] != DBNull.Value)
                {
                    request.requestid = drFak["RequestID"].ToString();
                }
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drFak["RequestID"] = new Guid(request.requestid);
                }

                // The reversal refers to the claim by OriginalClaimID. A DBNull there becomes an
                // empty string through ToString.
                request.claimid = drFak["OriginalClaimID"].ToString();
                request.productname = this._productname;
                request.versionnumber = this._productVersion;
                // Dashes and then spaces are stripped from the organization number, so
                // "556677-8899 " is sent as "5566778899". The user id below only loses its dashes.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // OPUS-815 : method changed from decimatl to int
                request.clinicid = Functions.NotDBNullInt(drFak["ClinicID"]).ToString();
                request.vendorname = this._vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = V7.RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();
                #endregion

                // This is the only network call. Any exception it throws, or any exception while
                // building the request, is wrapped by GetOpusException in the catch below.
                response = service.FKTVReverseClaimv2(request);

                #region Respond
                if (response == null)
                {
                    webException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    // This is an exact type comparison, so only a reply whose runtime type is
                    // V7.ErrorResponseType counts as an error. Any other non-null reply is treated
                    // as success.
                    if (response.GetType() == typeof(V7.ErrorResponseType))
                    {
                        webException = GetOpusException_V7((V7.ErrorResponseType)response, true);
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                // The OpusException set for a null or error reply is not thrown inside this try
                // block. It is thrown after the block, so it is not wrapped a second time by
                // GetOpusException.
                throw GetOpusException(ex);
            }

            if (webException != null)
            {
                throw webException;
            }

            #region Update SEClaimMessages and SEClaimMessageRecords
            try
            {
                // The reply is cast to V7.ReceiptType without a type check. A successful reply of
                // any other type throws InvalidCastException, which lands in the rollback catch
                // below.
                var faktReceipt = (V7.ReceiptType)response;

                DataRow drSeClaimMessage = null;
                // DataSet table lookup by name falls back to a case-insensitive match, so
                // "SeClaimMessage" reaches the same table as "SEClaimMessage" as long as only one
                // table matches.
                drSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
                // The RequestID returned in the receipt replaces the one that was sent, so the
                // saved row holds the id the service acknowledged.
                drSeClaimMessage["RequestID"] = new Guid(faktReceipt.requestid);
                drSeClaimMessage["Submitted"] = true;
                drSeClaimMessage["SubmittedDate"] = DateTime.Now;

                // A new connection and transaction are assigned to the ref parameters, replacing
                // whatever the caller passed. No commit happens in this method, so the caller gets
                // back an open transaction and must commit or roll it back and close the
                // connection.
                sqlCon = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlCon.Open();
                trans = sqlCon.BeginTransaction();

                // The row is saved inside the transaction that was just opened. The returned ds
                // may be a different instance from the one passed in, because
                // UpdateSeClaimMessageTable_V7 reassigns it.
                UpdateSeClaimMessageTable_V7(ref sqlCon, ref trans, ref ds);

                return ds;
            }
            catch (Exception ex)
            {
                // On failure after the transaction was started, it is rolled back, the connection
                // is closed, and both ref parameters are set to null so the caller sees that
                // nothing is open.
                if (trans != null)
                {
                    trans.Rollback();
                    sqlCon.Close();
                    trans = null;
                    sqlCon = null;
                }

                throw ex;
            }
            #endregion
        }

        /// <summary>
        /// Saves the claim message rows through TandenModifier.SaveSEClaimMessage_V7, using the
        /// caller's connection and transaction, and replaces ds with the dataset that call returns.
        /// It always returns true: failures show up only as exceptions. Committing is left to the
        /// caller.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V7(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, ref System.Data.DataSet ds)
        {
            var tandenModifier = new TandenModifier();
            // The modifier gets this facade's LoginInfo so it runs with the same login context.
            tandenModifier.LoginInfo = this.LoginInfo;

            ds = tandenModifier.SaveSEClaimMessage_V7(ref sqlConn, ref sqlTransaction, ds);

            return true;
        }
        #endregion

        #region TandenPreAssessmentClaimRequest
        #endregion

        #region TandenStatisticalVisitRequest
        #endregion

        #region TandenPreAssessmentSTBRequest
        #endregion

        #region GetSubmitClaimResponse



        /// <summary>
        /// Upgrades a GetMessageResponse of any version from V2 to V7 by converting it one version
        /// at a time. The checks run in ascending order and none of them returns early, so each
        /// step's result is tested by the next check. For example, a V4 object skips the first two
        /// checks, becomes V5, then V6, and is returned as V7. A null argument fails at GetType. An
        /// unrelated type fails with InvalidCastException at the final cast.
        /// </summary>
        private V7.GetMessageResponseType GetMessageResponseType_V7(object messageResponseObject)
        {
            if (messageResponseObject.GetType() == typeof(V2.GetMessageResponseType))
            {
                // The inner cast recovers the V2 type from object, and the outer cast converts it
                // to V3. The same two-cast pattern repeats for each later version.
                messageResponseObject = (V3.GetMessageResponseType)(V2.GetMessageResponseType)messageResponseObject;
            }

            if (messageResponseObject.GetType() == typeof(V3.GetMessageResponseType))
            {
                messageResponseObject = (V4.GetMessageResponseType)(V3.GetMessageResponseType)messageResponseObject;
            }

            if (messageResponseObject.GetType() == typeof(V4.GetMessageResponseType))
            {
                messageResponseObject = (V5.GetMessageResponseType)(V4.GetMessageResponseType)messageResponseObject;
            }

            if (messageResponseObject.GetType() == typeof(V5.GetMessageResponseType))
            {
                messageResponseObject = (V6.GetMessageResponseType)(V5.GetMessageResponseType)messageResponseObject;
            }

            if (messageResponseObject.GetType() == typeof(V6.GetMessageResponseType))
            {
                return (V7.GetMessageResponseType)(V6.GetMessageResponseType)messageResponseObject;
            }

            // Reached only when the object was already V7, or was not one of the older types
            // checked above.
            return (V7.GetMessageResponseType)messageResponseObject;
        }

        /// <summary>
        /// Adds one ClaimResponse row for a V7.ReverseClaimResponseType. The ClaimID column takes
        /// the response's correctioncaseid, not the original claim id. The response's requestid
        /// must parse as a Guid, and drResponse must hold a non-null DateTime in ReceivedTime, or
        /// the conversion or cast throws before any row is added.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, V7.ReverseClaimResponseType response, DataRow drResponse)
        {
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new System.Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.status;
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
        }

        /// <summary>
        /// Adds a ClaimResponse row in the same way as the overload above, then copies commentary
        /// entries into CommentaryDetail. Only entries whose id is exactly "1" are copied, and each
        /// copied row is keyed by the response's RequestID.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, V7.ReverseClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drCommentary = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new System.Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.status;

            // The ClaimResponse row is added before the commentaries are read, so it stays in the
            // table even if a later commentary row fails.
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            // A response without commentary adds only the ClaimResponse row.
            if (response.commentary != null)
            {
                foreach (V7.CommentaryType commentary in response.commentary)
                {
                    if (commentary.id == "1")
                    {
                        drCommentary = ds.Tables["CommentaryDetail"].NewRow();
                        drCommentary["RequestID"] = new System.Guid(response.requestid);
                        drCommentary["Id"] = commentary.id;
                        drCommentary["Code"] = commentary.code;
                        drCommentary["Commentary"] = commentary.commentary;
                        ds.Tables["CommentaryDetail"].Rows.Add(drCommentary);
                    }
                }
            }
        }

        #endregion
        #endregion

        /// <summary>
        /// Creates a new OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimRequest4Type and populates it with data fetched from the database output parameter ds.
        /// The request is sent out via the webservice and if successfully sent a guid(call id) is returned.
        /// Otherwise an exception is thrown by the method.
        /// </summary>
        /// <param name="strUserSSN">The social insurance number for the current user</param>
        /// <param name="businessID">The business unit identifier</param>
        /// <param name="organizationNo">The organization number</param>
        /// <param name="ds">A dataset containing PreAssessmentClaim information in all 3 database tables</param>
        /// <returns></returns>
        public System.Guid TandenPreAssessmentClaimRequest_V7(string strUserSSN, int businessID, string organizationNo, ref System.Data.DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // The request object is created outside the try block because both the save stage and
            // the returned Guid read its requestid and Item after the service call.
            V7.PreAssessmentClaimRequest4Type request = new V7.PreAssessmentClaimRequest4Type();
            #region Init Variables
            OpusException webException = null;

            V7.ResponseType response = null;
            #endregion

            try
            {
                #region Return Value 
                #endregion

                #region Webservice Objects
                // A dataset with no claim row returns Guid.Empty without contacting the service,
                // the same value returned when the reply is not a receipt.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return System.Guid.Empty;
                }

                // This is only the starting choice. GetPatientIdentity_V7 may change it through
                // the ref argument to match the identity it returns.
                V7.ItemChoiceType4 patientIdentityType = V7.ItemChoiceType4.socialsecuritynumber;
                V7.TandenService service = new V7.TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                #endregion

                #region Variablers och Objekt
                DataRow drFak = null;
                DataRow drFakRec = null;
                string strFakID = "";
                drFak = ds.Tables["SEClaimMessage"].Rows[0];
                // PatientActor_ID is cast directly to int, so the column must hold a boxed int. A
                // DBNull or another numeric type throws here, and the error is wrapped by
                // GetOpusException.
                strFakID = GetPatientIdentity_V7((int)drFak["PatientActor_ID"], ref patientIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
                #endregion

                #region Receipt
                if (drFak["RequestID"] != DBNull.Value)
                {
                    request.requestid = drFak["RequestID"].ToString();
                }
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drFak["RequestID"] = new Guid(request.requestid);
                }
                // The external id is the request id itself, so both fields in the message carry
                // the same Guid string.
                request.externalid = request.requestid;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");

                // OPUS-815 : Changed from decimal to int
                request.clinicid = Functions.NotDBNullInt(drFak["ClinicID"]).ToString();
                request.vendorname = this._vendorname;
                request.userid = strUserSSN.Replace("-", "");
                // The dentist id comes from the provider's social insurance number with dashes
                // removed. A DBNull becomes an empty string.
                request.dentistid = Functions.NotDBNullString(drFak["ProviderSocialInsuranceNo"]).Replace("-", "");
                request.shsinvokedinterface = V7.RequestTypeShsinvokedinterface.PreAssessmentClaimv4.ToString();
                request.ItemElementName = patientIdentityType;
                request.Item = strFakID;
                // A DBNull reason is sent as an empty string, because DBNull.ToString returns "".
                request.reason = drFak["PreAssessmentReason"].ToString();
                #endregion

                #region Add Treatment records
                // The array is sized to the number of treatment rows. With no treatments the
                // request goes out with an empty treatment array rather than null.
                request.treatment = new V7.PreAssessmentClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int j = 0; j < ds.Tables["SEClaimMessageTreatments"].Rows.Count; j++)
                {
                    drFakRec = ds.Tables["SEClaimMessageTreatments"].Rows[j];
                    request.treatment[j] = new V7.PreAssessmentClaimRequest4TypeTreatment();
                    // Each item id is the treatment row's Record_ID. A DBNull becomes whatever
                    // NotDBNullInt returns for it.
                    request.treatment[j].itemid = Functions.NotDBNullInt(drFakRec["Record_ID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to at least four characters, so
                    // "12" becomes "0012". Longer codes are sent as they are.
                    request.treatment[j].diagnosis = Functions.NotDBNullString(drFakRec["DiagnosisCode"]).PadLeft(4, '0');

                    // A DBNull treatment code leaves the treatment field unset rather than sending
                    // an empty string.
                    if (drFakRec["TreatmentCode"] != DBNull.Value)
                    {
                        request.treatment[j].treatment = Functions.NotDBNullString(drFakRec["TreatmentCode"]);
                    }
                    if (drFakRec["Tooth"] != DBNull.Value)
                    {
                        request.treatment[j].tooth = Functions.NotDBNullString(drFakRec["Tooth"]);
                    }
                    else
                    {
                        // A DBNull tooth is sent as the literal "NA".
                        request.treatment[j].tooth = "NA";
                    }
                    // Both a DBNull position and an empty position are sent as "NA". Only a
                    // non-empty value is passed through.
                    if (drFakRec["Position"] != DBNull.Value)
                    {
                        if (drFakRec["Position"].ToString().Length != 0)
                        {
                            request.treatment[j].position = Functions.NotDBNullString(drFakRec["Position"]);
                        }
                        else
                        {
                            request.treatment[j].position = "NA";
                        }
                    }
                    else
                    {
                        request.treatment[j].position = "NA";
                    }
                    // The price is rounded to a whole number using Math.Round's default banker's
                    // rounding on decimal. So 12.5 becomes "12", 13.5 becomes "14", and 12.6
                    // becomes "13".
                    request.treatment[j].price = Math.Round(Functions.NotDBNullDecimal(drFakRec["Price"])).ToString();
                }
                #endregion

                response = service.FKTVPreAssessmentClaimv4(request);

                #region Respond
                if (response == null)
                {
                    webException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(V7.ErrorResponseType))
                    {
                        webException = GetOpusException_V7((V7.ErrorResponseType)response, true);
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (webException != null)
            {
                throw webException;
            }

            try
            {
                #region Save Tanden
                // Only a receipt reply is saved. Any other reply that is not an error returns
                // Guid.Empty, leaving the database untouched.
                if (response.GetType() == typeof(V7.ReceiptType))
                {
                    SqlTransaction trans = null;
                    SqlConnection sqlCon = null;
                    try
                    {
                        #region Init Variables
                        DataRow drSeClaimMessage = null;
                        #endregion

                        drSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
                        // The patient identity actually sent (Item) is stored on the row,
                        // whichever identity type GetPatientIdentity_V7 picked.
                        drSeClaimMessage["PatientID"] = request.Item;
                        // Here RequestID is assigned as a string, unlike the Guid used elsewhere,
                        // so the column must accept that conversion.
                        drSeClaimMessage["RequestID"] = request.requestid;
                        drSeClaimMessage["Submitted"] = true;
                        drSeClaimMessage["SubmittedDate"] = DateTime.Now;
                        // The status is set to 2 once the service has accepted the pre-assessment.
                        drSeClaimMessage["PreAssessmentClaimStatus"] = 2;

                        sqlCon = new SqlConnection(this.LoginInfo.ConnectionString);
                        sqlCon.Open();
                        trans = sqlCon.BeginTransaction();

                        // The row is saved through the connection and transaction owned by this
                        // method.
                        UpdateSeClaimMessageTable_V7(ref sqlCon, ref trans, ref ds);

                        // Unlike the reversal method, this method commits its own transaction, so
                        // the caller never sees an open transaction.
                        trans.Commit();

                        // The Guid returned is the request id that was sent, which is also the
                        // value stored on the row.
                        return new Guid(request.requestid);
                    }
                    catch (Exception ex)
                    {
                        // A failure during the save rolls back if a transaction was started. The
                        // finally block then disposes the connection whether the save succeeded or
                        // failed.
                        if (trans != null)
                        {
                            trans.Rollback();
                        }
                        throw ex;
                    }
                    finally
                    {
                        if (sqlCon != null)
                        {
                            sqlCon.Dispose();
                        }
                    }
                }
                else
                {
                    return System.Guid.Empty;
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Creates a new OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBRequest3Type and populates it with data fetched from the database output parameter ds.
        /// The request is sent out via the webservice and if successfully sent the SeClaimMessageID is returned.
        /// Otherwise an exception is thrown by the method.
        /// </summary>
        /// <param name="strUserSSN">The social insurance number for the current user</param>
        /// <param name="businessID">The business unit identifier</param>
        /// <param name="organizationNo">The organization number</param>
        /// <param name="ds">A dataset containing PreAssessmentClaim information in all 3 database tables</param>
        /// <returns></returns>
        public int TandenPreAssessmentSTBRequest_V7(string strUserSSN, int businessID, string organizationNo,
            ref System.Data.DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            // Follows the same send-then-save sequence as the pre-assessment claim method, but
            // sends only the patient, clinic and STB cause, with no treatment lines. The method
            // returns the row's SeClaimMessageID instead of a Guid.
            V7.PreAssessmentSTBRequest3Type request = new V7.PreAssessmentSTBRequest3Type();
            #region Init Variables
            OpusException webException = null;

            V7.ResponseType response = null;
            #endregion
            try
            {
                #region Return Value 
                #endregion

                #region Webservice Objects
                // The value -1 signals both an empty claim table and a reply that is not a
                // receipt. Neither case reaches the database.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return -1;
                }
                V7.ItemChoiceType5 patientIdentityType = V7.ItemChoiceType5.socialsecuritynumber;
                V7.TandenService service = new V7.TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                #endregion

                #region Variablers och Objekt
                DataRow drFak = null;
                string strFakID = "";
                drFak = ds.Tables["SEClaimMessage"].Rows[0];
                // The same direct int cast applies as in the pre-assessment claim method. A DBNull
                // PatientActor_ID throws and is wrapped by GetOpusException.
                strFakID = GetPatientIdentity_V7((int)drFak["PatientActor_ID"], ref patientIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
                #endregion

                #region Receipt
                request.shsinvokedinterface = V7.RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();
                if (drFak["RequestID"] != DBNull.Value)
                {
                    request.requestid = drFak["RequestID"].ToString();
                }
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drFak["RequestID"] = new Guid(request.requestid);
                }
                request.vendorname = this._vendorname;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.userid = strUserSSN.Replace("-", "");
                request.externalid = request.requestid;
                // The clinic id comes from the row. A DBNull becomes whatever NotDBNullInt
                // returns, turned into a string.
                request.clinicid = Functions.NotDBNullInt(drFak["ClinicID"]).ToString();
                request.Item = strFakID;
                request.ItemElementName = patientIdentityType;
                // The STB cause comes straight from the caller's argument, not from the dataset.
                request.stbcause = cause;
                #endregion

                response = service.FKTVPreAssessmentSTBv3(request);
                #region Respond
                if (response == null)
                {
                    webException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(V7.ErrorResponseType))
                    {
                        webException = GetOpusException_V7((V7.ErrorResponseType)response, true);
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (webException != null)
            {
                throw webException;
            }

            try
            {
                if (response.GetType() == typeof(V7.ReceiptType))
                {
                    SqlTransaction trans = null;
                    SqlConnection sqlCon = null;
                    try
                    {
                        DataRow drSeClaimMessage = null;

                        drSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
                        drSeClaimMessage["PatientID"] = request.Item;
                        drSeClaimMessage["RequestID"] = request.requestid;
                        drSeClaimMessage["Submitted"] = true;
                        drSeClaimMessage["SubmittedDate"] = DateTime.Now;
                        // The row gets the same submitted state and status 2 as a pre-assessment
                        // claim.
                        drSeClaimMessage["PreAssessmentClaimStatus"] = 2;

                        sqlCon = new SqlConnection(this.LoginInfo.ConnectionString);
                        sqlCon.Open();
                        trans = sqlCon.BeginTransaction();

                        UpdateSeClaimMessageTable_V7(ref sqlCon, ref trans, ref ds);

                        trans.Commit();

                        // The id is read back from the row after the save. If SeClaimMessageID is
                        // DBNull, ToString gives "" and int.Parse throws, which rolls back the
                        // already-saved changes.
                        return int.Parse(drSeClaimMessage["SeClaimMessageID"].ToString());
                    }
                    catch (Exception ex)
                    {
                        if (trans != null)
                        {
                            trans.Rollback();
                        }
                        throw ex;
                    }
                    finally
                    {
                        if (sqlCon != null)
                        {
                            sqlCon.Dispose();
                        }
                    }
                }
                else
                {
                    return -1;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Creates a new OPUS.DataAccess.Dental.TandenV7.StatisticalVisitRequest3Type and populates it with data from the visit row and its treatments.
        /// The request is sent out via the webservice and if successfully sent the visit row is marked as submitted and saved.
        /// Otherwise an exception is thrown by the method.
        /// </summary>
        /// <param name="strUserSSN">The social insurance number for the current user</param>
        /// <param name="businessID">The business unit identifier</param>
        /// <param name="organizationNo">The organization number</param>
        /// <param name="row">The statistical visit row</param>
        /// <param name="dataset">A dataset containing the treatments of the visit in its first table</param>
        public void TandenStatisticalVisitRequest_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            // Unlike the two pre-assessment methods, this method reads its data from a DataRowView
            // and a treatment table. It always creates a new request id and does not store that id
            // anywhere.
            V7.StatisticalVisitRequest3Type request = new V7.StatisticalVisitRequest3Type();
            #region Init Variables
            OpusException webException = null;

            V7.ResponseType response = null;
            #endregion
            try
            {
                V7.ItemChoiceType7 patientIdentityType = V7.ItemChoiceType7.socialsecuritynumber;

                string strFakID = "";
                // PatientActor_ID goes through ToString and int.Parse, so any value whose text is
                // an integer works. DBNull becomes "" and throws a FormatException, which is then
                // wrapped.
                strFakID = GetPatientIdentity_V7(int.Parse(row["PatientActor_ID"].ToString()), ref patientIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                #region Webservice Objects
                V7.TandenService service = new V7.TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                #endregion

                #region Variablers och Objekt
                #endregion
                #region Receipt
                request.shsinvokedinterface = V7.RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A new Guid is generated on every call, so sending the same visit twice produces
                // two different request ids.
                request.requestid = System.Guid.NewGuid().ToString();
                request.vendorname = this._vendorname;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;
                // Only dashes are removed from the organization number here. Spaces are kept,
                // unlike in the other methods in this file.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.userid = strUserSSN.Replace("-", "");
                // The clinic id comes from the caller's argument rather than from the visit row.
                request.clinicid = clinicID;
                request.Item = strFakID;
                request.ItemElementName = patientIdentityType;
                // TreatmentDate goes through text and DateTime.Parse, so the result depends on the
                // current culture's date format.
                request.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // The EU patient flag is true only when GetPatientIdentity_V7 picked a foreign
                // identity number.
                request.eupatient = (patientIdentityType == V7.ItemChoiceType7.foreignidentitynumber);
                // Sex value 1 maps to male. Every other integer maps to female, and a value that
                // is not an integer throws.
                request.gender = (int.Parse(row["Sex"].ToString()) == 1 ? V7.Gender.male : V7.Gender.female);
                request.cause = row["Cause"].ToString();

                request.teethcount = row["TeethCount"].ToString();
                request.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                // The treatments are taken from the first table of the dataset. With no rows, an
                // empty array is sent.
                request.treatment = new V7.StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int j = 0; j < dataset.Tables[0].Rows.Count; j++)
                {
                    request.treatment[j] = new V7.StatisticalVisitRequest3TypeTreatment();
                    // Every treatment field is sent through ToString, so DBNull values go out as
                    // empty strings. Unlike the pre-assessment claim, there is no "NA" default and
                    // no zero-padding of diagnosis codes.
                    request.treatment[j].itemid = dataset.Tables[0].Rows[j]["SeStatisticalVisitTreatmentsID"].ToString();
                    request.treatment[j].diagnosis = dataset.Tables[0].Rows[j]["DiagnosisCode"].ToString();
                    request.treatment[j].treatment = dataset.Tables[0].Rows[j]["TreatmentCode"].ToString();
                    request.treatment[j].tooth = dataset.Tables[0].Rows[j]["Tooth"].ToString();
                    request.treatment[j].position = dataset.Tables[0].Rows[j]["Position"].ToString();
                }
                #endregion

                response = service.FKTVStatisticalVisitv3(request);
                #region Respond
                if (response == null)
                {
                    webException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(V7.ErrorResponseType))
                    {
                        webException = GetOpusException_V7((V7.ErrorResponseType)response, true);
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (webException != null)
            {
                throw webException;
            }

            try
            {
                // Only a receipt updates the visit row. Any other reply that is not an error
                // returns without changing the row.
                if (response.GetType() == typeof(V7.ReceiptType))
                {
                    try
                    {
                        row["SubmittedDate"] = DateTime.Now;
                        row["Submitted"] = true;

                        // A successful send records the OK response and clears any earlier
                        // response message, so an earlier failure text does not remain on a visit
                        // that has now been accepted.
                        row["FKResponse"] = (int)SERequestResponse.OK;
                        row["FKResponseMessage"] = "";

                        var statMod = new StatisticalModifier();
                        // The row is saved through StatisticalModifier with no transaction opened
                        // in this method. The fields set above stay on the in-memory row even if
                        // this save throws.
                        statMod.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                    return;
                }
                else
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
