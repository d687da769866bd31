/*
 * Sends four kinds of V3 requests to the FK dental service: claim submission, pre-assessment,
 * statistical visit and claim reversal. Each public method copies fields from rows of the caller's
 * DataSet into a generated request object, attaches the business's client certificate and calls
 * the service. A null reply or an ErrorResponseType becomes an OpusException, which is held until
 * after the try block. Exceptions raised while building or sending are mapped by exact type to
 * OpusException. On a ReceiptType reply, the claim methods mark the SeClaimMessage row submitted
 * and save it in a transaction through UpdateSeClaimMessageTable_V3, and the statistical visit
 * saves its row through StatisticalModifier.
 */
using System;
using System.Data;
using OPUS.General;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.DataAccess;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Copies a validation reply onto the first SeClaimMessage row and its matching treatment
        /// rows, then saves through TandenModifier on the caller's connection and transaction. ds
        /// is replaced by the DataSet the save returns. Returns true when it saved, and false when
        /// claimResponseType is null or nothing qualified for saving.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds, OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType)
        {
            DataRow targetRow = ds.Tables["SeClaimMessage"].Rows[0];
            DataRow[] dr = null;
            if (claimResponseType != null)
            {
                targetRow["OpusClaimAmountResult"] = claimResponseType.claimamount;

                bool changeSubmitted = true;

                if (claimResponseType.itemresult != null)
                {
                    for (int i = 0; i < claimResponseType.itemresult.Length; i++)
                    {
                        // Each item result is matched by ItemID through a DataTable filter, so
                        // itemid 7 gives "ItemID = 7". Only the first matching row is updated, and
                        // an item with no matching row is skipped.
                        dr = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType.itemresult[i].itemid);

                        if (dr.Length > 0)
                        {
                            dr[0]["ValidationResult"] = claimResponseType.itemresult[i].status;
                            if (claimResponseType.itemresult[i].reimbursementcomment != null)
                                dr[0]["ValidationResultComment"] = claimResponseType.itemresult[i].reimbursementcomment;

                            // Any item with status D clears changeSubmitted. The save below still
                            // happens if the DataSet holds changes.
                            if (claimResponseType.itemresult[i].status == OPUS.DataAccess.Dental.TandenV3.ValidateClaimItemStatusType.D)
                                changeSubmitted = false;
                        }


                    }
                }

                if (changeSubmitted || ds.HasChanges())
                {

                    TandenModifier m = new TandenModifier();
                    m.LoginInfo = LoginInfo;

                    ds = m.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);
                    return true;
                }

                return false;
            }

            return false;

        }

        /// <summary>
        /// Submits the claim at currentRow of SEClaimMessage, with its child treatment rows, as a
        /// FullClaimRequest3Type. On a receipt it marks the row submitted and commits it in its own
        /// transaction. ds comes back unchanged, with no service call, when VerifyData_V3 returns
        /// false or either table is empty.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, String country
            , string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException cuE = null;
            OPUS.DataAccess.Dental.TandenV3.ResponseType sr = null;
            DataRow dr = null;
            DataRow drTreatment = null;
            SqlTransaction trans = null;
            SqlConnection sqlCon = null;

            if (!VerifyData_V3(organizationNo, strUserSSN, "33399699", "193801033907"))
                return ds;

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                    return ds;

                // Fewer than two Journal rows for this claim aborts with a Tanden OpusException.
                // It is thrown inside the try, and the catch passes it on unchanged.
                if (CheckTVRRecord_V3(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"])).Tables["Journal"].Rows.Count < 2)
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal", OpusExceptionType.Tanden, new Exception());

                OPUS.DataAccess.Dental.TandenV3.ATBUsageType atbUsage = new OPUS.DataAccess.Dental.TandenV3.ATBUsageType();
                OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3TypeStbusage stbUsage = new OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3TypeStbusage();
                OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3Type submitRequest = new OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3Type();
                // socialsecuritynumber is only the starting value. GetPatientIdentity_V3 may
                // replace it through ref to match the identity string it returns.
                OPUS.DataAccess.Dental.TandenV3.ItemChoiceType3 itemChoiceType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType3.socialsecuritynumber;

                OPUS.DataAccess.Dental.TandenV3.TandenService opusTs = new OPUS.DataAccess.Dental.TandenV3.TandenService(UrlEndpoint, WSCriticalTimeout);
                opusTs.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                string patientIdentity = "";

                dr = ds.Tables["SEClaimMessage"].Rows[currentRow];

                patientIdentity = GetPatientIdentity_V3((int)dr["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo
                    , euCertificate, passportNo);

                // A stored RequestID is reused so a resend carries the same ID. Otherwise a new
                // one is written back to the row so the later save persists it, and externalid
                // repeats the same value.
                if (dr["RequestID"] != DBNull.Value)
                {
                    submitRequest.requestid = dr["RequestID"].ToString();
                }
                else
                {
                    submitRequest.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(submitRequest.requestid);
                }

                // claimid is sent only when the row has a non-blank ClaimID; otherwise it stays
                // unset.
                if (dr["ClaimID"] != DBNull.Value && dr["ClaimID"].ToString().Trim() != "")
                {
                    submitRequest.claimid = dr["ClaimID"].ToString();
                }

                submitRequest.externalid = submitRequest.requestid;
                submitRequest.productname = _productname;
                submitRequest.versionnumber = _productVersion;
                submitRequest.organizationnumber = organizationNo.Replace("-", "");
                submitRequest.organizationnumber = submitRequest.organizationnumber.Replace(" ", "");
                submitRequest.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();

                submitRequest.vendorname = _vendorname;
                submitRequest.userid = strUserSSN.Replace("-", "");
                submitRequest.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-", "");
                submitRequest.highcostreset = Functions.NotDBNullBool(dr["HighCostResetFlag"]);

                submitRequest.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.SubmitClaimv3.ToString();
                submitRequest.ItemElementName = itemChoiceType;
                submitRequest.Item = patientIdentity;
                if (Functions.NotDBNullString(dr["LateReason"]) != "")
                {
                    submitRequest.latesendingreason = dr["LateReason"].ToString();
                }

                // Any row in the returned Business table stops the submit before the service is
                // called, with an OpusException that names the clinic ID.
                if (CheckUniqueBusinessClinicID_V3(submitRequest.clinicid, businessID).Tables["Business"].Rows.Count > 0)
                {
                    throw new OpusException("Angivet klinikID (" + submitRequest.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");
                }

                // The ATB block is attached only when ATBUsageCount is above zero, and each of its
                // counts is copied only when its column is not DBNull.
                if (Functions.NotDBNullInt(dr["ATBUsageCount"]) > 0)
                {
                    if (dr["ATBUsageCount"] != DBNull.Value)
                        atbUsage.atbusagecount = dr["ATBUsageCount"].ToString();

                    if (dr["TeethCount"] != DBNull.Value)
                        atbUsage.teethcount = dr["TeethCount"].ToString();

                    if (dr["UntreatedTeethCount"] != DBNull.Value)
                        atbUsage.untreatedteethcount = dr["UntreatedTeethCount"].ToString();

                    submitRequest.atbusage = atbUsage;
                }

                // The "#" format writes the amount as a whole number, so 1234.56 becomes "1235".
                // The STB block is attached only when STBCause is non-null and non-zero, and the
                // (int) cast needs an Int32 column value.
                if (dr["STBAmount"] != DBNull.Value)
                {
                    decimal amount = Convert.ToDecimal(dr["STBAmount"]);
                    if (amount > 0)
                    {
                        stbUsage.stbamountclaimed = amount.ToString("#");
                        if (dr["STBCause"] != DBNull.Value && (int)dr["STBCause"] != 0)
                        {
                            stbUsage.stbcause = dr["STBCause"].ToString();
                            submitRequest.stbusage = stbUsage;
                        }
                    }
                }

                // Only treatments related to this row through the SeClaimMessageTreatments
                // relation are sent. The pre-assessment request instead takes every row of the
                // table.
                DataRow[] dataRows = dr.GetChildRows("SeClaimMessageTreatments");

                submitRequest.treatment = new OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3TypeTreatment[dataRows.Length];

                for (int i = 0; i < dataRows.Length; i++)
                {
                    drTreatment = dataRows[i];

                    submitRequest.treatment[i] = new OPUS.DataAccess.Dental.TandenV3.FullClaimRequest3TypeTreatment();

                    submitRequest.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, so "12"
                    // becomes "0012"; longer codes pass unchanged.
                    submitRequest.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');
                    // Slot 0 holds the treatment code and slot 1 the alternate code, each tagged
                    // in ItemsElementName at the same index. A slot whose code is missing stays
                    // null.
                    submitRequest.treatment[i].Items = new String[2];
                    submitRequest.treatment[i].ItemsElementName = new OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType[2];

                    if (drTreatment["TreatmentCode"] != DBNull.Value)
                    {
                        submitRequest.treatment[i].Items[0] = Functions.NotDBNullString(drTreatment["TreatmentCode"]);
                        submitRequest.treatment[i].ItemsElementName[0] = OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType.treatment;
                    }

                    if (drTreatment["AlternateTreatmentCode"] != DBNull.Value && drTreatment["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        submitRequest.treatment[i].Items[1] = Functions.NotDBNullString(drTreatment["AlternateTreatmentCode"]);
                        submitRequest.treatment[i].ItemsElementName[1] = OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType.alternatetreatment;
                    }


                    // referral and its Specified flag are sent only when the Referral value parses
                    // to 1. int.Parse throws on non-numeric text.
                    if (drTreatment["Referral"] != null && drTreatment["Referral"] != DBNull.Value && int.Parse(drTreatment["Referral"].ToString()) == 1)
                    {
                        submitRequest.treatment[i].referralSpecified = true;
                        submitRequest.treatment[i].referral = true;
                    }

                    submitRequest.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    submitRequest.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);

                    // Math.Round without a mode rounds halves to even, so 2.5 gives "2" and 3.5
                    // gives "4".
                    submitRequest.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();

                }

                if (dataRows.Length > 0)
                {
                    // The claim date comes from the first child row only, and the cast needs a
                    // DateTime value there.
                    submitRequest.date = (DateTime)dataRows[0]["TreatmentDate"];
                }

                // Contracts are looked up by the claim's PatientActor_ID with creation type FK.
                // int.Parse throws if that column is DBNull.
                DataSet contracts = GetDentalCareContractBypatientID_V3(int.Parse(dr["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // This loop scans only the children of the current row. One treatment marked "N",
                // together with an existing FK care contract for the patient, is enough to set the
                // disregard-subscription flag, and the loop stops at the first match.
                foreach (DataRow treatmentRow in dataRows)
                {
                    if (contracts.Tables[0].Rows.Count > 0 && treatmentRow["Fordeling"].ToString() == "N")
                    {
                        submitRequest.temporarilydisregardsubscription = true;
                        submitRequest.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }

                sr = opusTs.FKTVSubmitClaimv3(submitRequest);

                // Null and error replies are kept in cuE and thrown after the try, so the catch
                // below does not rewrap them.
                if (sr == null)
                {
                    cuE = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    {
                        cuE = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)sr, true);
                    }

                }

            }
            catch (Exception Ex1)
            {
                OpusException genEx = null;

                // Types are compared exactly, so subclasses of WebException, SoapException or
                // OpusException fall to the last branch and are wrapped with their Message. A
                // SoapException becomes an OpusException whose message is its Detail's inner text.
                if (Ex1.GetType() == typeof(WebException))
                {
                    genEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)Ex1);
                }
                else if (Ex1.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapEx = (System.Web.Services.Protocols.SoapException)Ex1;
                    genEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (Ex1.GetType() == typeof(OpusException))
                {
                    genEx = (OpusException)Ex1;
                }
                else
                {
                    genEx = new OpusException(Ex1.Message, OpusExceptionType.ServerGeneral, Ex1);
                }

                throw genEx;
            }

            if (cuE != null)
            {
                throw cuE;
            }
            else
            {
                try
                {
                    // Any reply that got here without an error is cast to ReceiptType. Another
                    // reply type throws InvalidCastException here while trans is still null, so
                    // nothing is rolled back.
                    OPUS.DataAccess.Dental.TandenV3.ReceiptType DataRec = (OPUS.DataAccess.Dental.TandenV3.ReceiptType)sr;
                    // SeClaimMessage reaches the same table as SEClaimMessage, because
                    // DataTableCollection lookup by name ignores case when only one table matches.
                    DataRow rootRow = ds.Tables["SeClaimMessage"].Rows[currentRow];
                    rootRow["RequestID"] = new Guid(DataRec.requestid);
                    rootRow["Submitted"] = true;
                    rootRow["SubmittedDate"] = DateTime.Now;

                    // A claim that already carries a pre-assessment status is reset to Saved on
                    // submit.
                    if (Functions.NotDBNullInt(rootRow["PreAssessmentClaimStatus"]) != 0)
                    {
                        rootRow["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
                    }


                    // The save runs in its own connection and transaction. It commits on success
                    // and rolls back on any exception, and the finally block closes the connection
                    // even after the return.
                    sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                    sqlCon.Open();

                    trans = sqlCon.BeginTransaction();
                    UpdateSeClaimMessageTable_V3(ref sqlCon, ref trans, ref ds);


                    trans.Commit();

                    return ds;

                }
                catch (Exception Ex3)
                {
                    if (trans != null)
                    {
                        trans.Rollback();
                    }

                    throw Ex3;
                }
                finally
                {
                    if (sqlCon != null)
                        sqlCon.Close();
                }

            }
        }

        /// <summary>
        /// Sends the first SEClaimMessage row as a PreAssessmentClaimRequest3Type and returns its
        /// request GUID when the reply is a receipt. Guid.Empty comes back when the claim table is
        /// empty or the reply is some other non-error type, while null and error replies throw. ds
        /// also goes by ref into the save call, so any replacement made there reaches the caller.
        /// </summary>
        public virtual Guid TandenPreAssessmentClaimRequest_V3(string strUserSSN, int businessID, string organizationNo, ref DataSet ds,
            String country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimRequest3Type req = new OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimRequest3Type();
            OpusException cuE = null;

            OPUS.DataAccess.Dental.TandenV3.ResponseType sr = null;

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    // An empty claim table returns Guid.Empty before any certificate or service
                    // work.
                    return Guid.Empty;
                }

                OPUS.DataAccess.Dental.TandenV3.ItemChoiceType5 itemChoiceType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType5.socialsecuritynumber;

                OPUS.DataAccess.Dental.TandenV3.TandenService opusTs = new OPUS.DataAccess.Dental.TandenV3.TandenService(UrlEndpoint, WSCriticalTimeout);
                opusTs.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                DataRow dr = null;
                DataRow drTreatment = null;
                string patientIdentity = "";

                dr = ds.Tables["SEClaimMessage"].Rows[0];

                patientIdentity = GetPatientIdentity_V3((int)dr["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo
                    , euCertificate, passportNo);

                if (dr["RequestID"] != DBNull.Value)
                {
                    req.requestid = dr["RequestID"].ToString();
                }
                else
                {
                    req.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(req.requestid);
                }


                req.externalid = req.requestid;
                req.productname = _productname;
                req.versionnumber = _productVersion;
                req.organizationnumber = organizationNo.Replace("-", "");
                req.organizationnumber = req.organizationnumber.Replace(" ", "");

                req.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                req.vendorname = _vendorname;
                req.userid = strUserSSN.Replace("-", "");
                req.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-", "");

                req.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.PreAssessmentClaimv3.ToString();
                req.ItemElementName = itemChoiceType;
                req.Item = patientIdentity;

                // A DBNull reason becomes an empty string through ToString.
                req.reason = dr["PreAssessmentReason"].ToString();

                // Every row of SEClaimMessageTreatments is sent, not just children of the claim
                // row, and itemid comes from Record_ID rather than ItemID.
                req.treatment = new OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimRequest3TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    drTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    req.treatment[i] = new OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimRequest3TypeTreatment();

                    req.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["Record_ID"]).ToString();

                    req.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');

                    req.treatment[i].Items = new String[2];
                    req.treatment[i].ItemsElementName = new OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType[2];
                    
                    if (drTreatment["TreatmentCode"] != DBNull.Value)
                    {
                        req.treatment[i].Items[0] = Functions.NotDBNullString(drTreatment["TreatmentCode"]);
                        req.treatment[i].ItemsElementName[0] = OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType.treatment;
                    }

                    if (drTreatment["AlternateTreatmentCode"] != DBNull.Value && drTreatment["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        req.treatment[i].Items[1] = Functions.NotDBNullString(drTreatment["AlternateTreatmentCode"]);
                        req.treatment[i].ItemsElementName[1] = OPUS.DataAccess.Dental.TandenV3.ItemsChoiceType.alternatetreatment;
                    }
                    

                    // A missing tooth, and a missing or empty position, are sent as "NA".
                    if (drTreatment["Tooth"] != DBNull.Value)
                    {
                        req.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    }
                    else
                    {
                        req.treatment[i].tooth = "NA";
                    }

                    if (drTreatment["Position"] != DBNull.Value)
                    {
                        if (drTreatment["Position"].ToString().Length > 0)
                        {
                            req.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);
                        }
                        else
                        {
                            req.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        req.treatment[i].position = "NA";
                    }

                    req.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();

                }

                sr = opusTs.FKTVPreAssessmentClaimv3(req);

                if (sr == null)
                {
                    cuE = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    {
                        cuE = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)sr, true);
                    }

                }

            }
            catch (Exception Ex1)
            {
                OpusException genEx = null;

                if (Ex1.GetType() == typeof(WebException))
                {
                    genEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)Ex1);
                }
                else if (Ex1.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapEx = (System.Web.Services.Protocols.SoapException)Ex1;
                    genEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);

                }
                else if (Ex1.GetType() == typeof(OpusException))
                {
                    genEx = (OpusException)Ex1;
                }
                else
                {
                    genEx = new OpusException(Ex1.Message, OpusExceptionType.ServerGeneral, Ex1);
                }

                throw genEx;
            }

            if (cuE != null)
            {
                throw cuE;
            }
            else
            {
                try
                {
                    // Only a ReceiptType reply is saved. Any other non-error reply skips the save
                    // and returns Guid.Empty.
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReceiptType))
                    {
                        SqlTransaction trans = null;
                        SqlConnection sqlCon = null;

                        try
                        {
                            DataRow rootRow = ds.Tables["SeClaimMessage"].Rows[0];
                            // PatientID gets the identity string that was sent, and
                            // PreAssessmentClaimStatus is set to 2 along with the submitted flag
                            // and time.
                            rootRow["PatientID"] = req.Item;
                            rootRow["RequestID"] = req.requestid;
                            rootRow["Submitted"] = true;
                            rootRow["SubmittedDate"] = DateTime.Now;
                            rootRow["PreAssessmentClaimStatus"] = 2;


                            sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                            sqlCon.Open();

                            trans = sqlCon.BeginTransaction();
                            UpdateSeClaimMessageTable_V3(ref sqlCon, ref trans, ref ds);
                            trans.Commit();

                            // The returned GUID is parsed from the request ID that was sent, not
                            // read from the reply.
                            return new Guid(req.requestid);
                        }
                        catch (Exception Ex3)
                        {
                            if (trans != null)
                            {
                                trans.Rollback();
                            }
                            throw Ex3;
                        }
                        finally
                        {
                            if (sqlCon != null)
                                sqlCon.Close();
                        }
                    }


                    return Guid.Empty;
                }
                catch (Exception Ex3)
                {
                    throw Ex3;
                }

            }
        }

        /// <summary>
        /// Sends one statistical visit built from row and the treatment rows in the first table of
        /// dataset. On a receipt the row is marked submitted and saved through StatisticalModifier.
        /// Any other non-error reply returns without saving or throwing.
        /// </summary>
        public virtual void TandenStatisticalVisitRequest_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, 
            String country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            OPUS.DataAccess.Dental.TandenV3.StatisticalVisitRequest3Type req = new OPUS.DataAccess.Dental.TandenV3.StatisticalVisitRequest3Type();
            OpusException cuE = null;
            OPUS.DataAccess.Dental.TandenV3.ResponseType sr = null;
            try
            {
                OPUS.DataAccess.Dental.TandenV3.ItemChoiceType9 itemChoiceType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType9.socialsecuritynumber;

                string patientIdentity = GetPatientIdentity_V3(int.Parse(row["PatientActor_ID"].ToString()), ref itemChoiceType, country, displayedPersonalNo
                    , euCertificate, passportNo);

                OPUS.DataAccess.Dental.TandenV3.TandenService opusTs = new OPUS.DataAccess.Dental.TandenV3.TandenService(UrlEndpoint, WSCriticalTimeout);
                opusTs.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                req.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // No request ID is read from or written to the row, so each call sends a new one.
                req.requestid = System.Guid.NewGuid().ToString();

                req.vendorname = _vendorname;
                req.productname = _productname;
                req.versionnumber = _productVersion;
                // Only dashes are stripped here, and clinicID is sent as given, unlike the claim
                // requests, which also strip spaces.
                req.organizationnumber = organizationNo.Replace("-", "");
                req.userid = strUserSSN.Replace("-", "");
                req.clinicid = clinicID;
                req.Item = patientIdentity;
                req.ItemElementName = itemChoiceType;
                // DateTime.Parse reads TreatmentDate's string form under the current culture.
                req.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // eupatient is true only when GetPatientIdentity_V3 left itemChoiceType at the
                // enum's zero value.
                req.eupatient = (itemChoiceType == 0) ? true : false;

                // Sex 1 maps to F and every other number to M, so "2" gives M. int.Parse throws
                // when Sex is DBNull, whose string form is empty.
                req.gender = ((int.Parse(row["Sex"].ToString())) == 1) ? OPUS.DataAccess.Dental.TandenV3.Gender.F : OPUS.DataAccess.Dental.TandenV3.Gender.M;
                req.cause = row["Cause"].ToString();
                req.teethcount = row["TeethCount"].ToString();

                req.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                // Treatment fields go over as plain strings with no padding, and a DBNull column
                // becomes an empty string.
                req.treatment = new OPUS.DataAccess.Dental.TandenV3.StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    req.treatment[i] = new OPUS.DataAccess.Dental.TandenV3.StatisticalVisitRequest3TypeTreatment();
                    req.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    req.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    req.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    req.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    req.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }

                sr = opusTs.FKTVStatisticalVisitv3(req);

                if (sr == null)
                {
                    cuE = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    {
                        cuE = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)sr, true);
                    }

                }

            }
            catch (Exception Ex1)
            {
                OpusException genEx = null;

                if (Ex1.GetType() == typeof(WebException))
                {
                    genEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)Ex1);
                }
                else if (Ex1.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapEx = (System.Web.Services.Protocols.SoapException)Ex1;
                    genEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);

                }
                else if (Ex1.GetType() == typeof(OpusException))
                {
                    genEx = (OpusException)Ex1;
                }
                else
                {
                    genEx = new OpusException(Ex1.Message, OpusExceptionType.ServerGeneral, Ex1);
                }

                throw genEx;
            }

            if (cuE != null)
            {
                throw cuE;
            }
            else
            {
                try
                {
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReceiptType))
                    {
                        try
                        {
                            row["SubmittedDate"] = DateTime.Now;
                            row["Submitted"] = true;
                            // On a receipt, FKResponse 1 and an empty FKResponseMessage are
                            // written along with the submitted flag and time before the row is
                            // saved.
                            row["FKResponse"] = 1;
                            row["FKResponseMessage"] = "";

                            StatisticalModifier m = new StatisticalModifier();
                            m.UpdateSeStatisticalVisit(row.Row);
                        }
                        catch (Exception Ex3)
                        {
                            throw Ex3;
                        }
                    }
                }
                catch (Exception Ex3)
                {
                    throw Ex3;
                }

            }
        }

        /// <summary>
        /// Sends a ReverseClaimRequestType for the first SEClaimMessage row and, on a receipt,
        /// saves the row in a transaction it opens itself. The incoming sqlCon and trans are not
        /// read but replaced. On success the new connection and open transaction pass back through
        /// ref, and committing and closing are left to the caller.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNo, DataSet ds, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            OpusException cuE = null;
            OPUS.DataAccess.Dental.TandenV3.ResponseType sr = null;

            // When VerifyData_V3 returns false, nothing is sent and ds comes back unchanged.
            if (!VerifyData_V3(organizationNo, strUserSSN, "33399699", "193801033907"))
                return ds;

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                OPUS.DataAccess.Dental.TandenV3.ReverseClaimRequestType rec = new OPUS.DataAccess.Dental.TandenV3.ReverseClaimRequestType();
                OPUS.DataAccess.Dental.TandenV3.TandenService opusTs = new OPUS.DataAccess.Dental.TandenV3.TandenService(UrlEndpoint, WSCriticalTimeout);

                opusTs.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                DataRow dr = null;

                dr = ds.Tables["SEClaimMessage"].Rows[0];

                if (dr["RequestID"] != DBNull.Value)
                {
                    rec.requestid = dr["RequestID"].ToString();
                }
                else
                {
                    rec.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(rec.requestid);
                }



                // The reversal names the claim through OriginalClaimID, and a DBNull value there
                // sends an empty string.
                rec.claimid = dr["OriginalClaimID"].ToString();
                rec.productname = _productname;
                rec.versionnumber = _productVersion;
                rec.organizationnumber = organizationNo.Replace("-", "");
                rec.organizationnumber = rec.organizationnumber.Replace(" ", "");

                rec.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                rec.vendorname = _vendorname;
                rec.userid = strUserSSN.Replace("-", "");
                // This request goes through the v2 reversal interface and FKTVReverseClaimv2,
                // while the other requests here use v3.
                rec.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();

                sr = opusTs.FKTVReverseClaimv2(rec);

                if (sr == null)
                {
                    cuE = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (sr.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    {
                        cuE = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)sr, true);
                    }

                }

            }
            catch (Exception Ex1)
            {
                OpusException genEx = null;

                if (Ex1.GetType() == typeof(WebException))
                {
                    genEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)Ex1);
                }
                else if (Ex1.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapEx = (System.Web.Services.Protocols.SoapException)Ex1;
                    genEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (Ex1.GetType() == typeof(OpusException))
                {
                    genEx = (OpusException)Ex1;
                }
                else
                {
                    genEx = new OpusException(Ex1.Message, OpusExceptionType.ServerGeneral, Ex1);
                }

                throw genEx;
            }

            if (cuE != null)
            {
                throw cuE;
            }
            else
            {
                try
                {
                    OPUS.DataAccess.Dental.TandenV3.ReceiptType DataRec = (OPUS.DataAccess.Dental.TandenV3.ReceiptType)sr;
                    DataRow rootRow = ds.Tables["SeClaimMessage"].Rows[0];
                    rootRow["RequestID"] = new Guid(DataRec.requestid);
                    rootRow["Submitted"] = true;
                    rootRow["SubmittedDate"] = DateTime.Now;

                    // Nothing is committed here: ds returns with sqlCon and trans still open for
                    // the caller.
                    sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                    sqlCon.Open();

                    trans = sqlCon.BeginTransaction();
                    UpdateSeClaimMessageTable_V3(ref sqlCon, ref trans, ref ds);

                    return ds;

                }
                catch (Exception Ex3)
                {
                    // On a failure after BeginTransaction, the rollback, the close and the nulling
                    // of both refs tell the caller there is nothing left to commit.
                    if (trans != null)
                    {
                        trans.Rollback();
                        sqlCon.Close();
                        trans = null;
                        sqlCon = null;
                    }

                    throw Ex3;
                }

            }
        }
    }
}
