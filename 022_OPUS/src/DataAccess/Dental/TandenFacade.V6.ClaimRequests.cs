/*
 * Builds claim requests from a DataSet that holds claim message rows in "SEClaimMessage" and
 * treatment rows in "SEClaimMessageTreatments". It sends them to TandenService to validate, submit
 * or reverse a claim, then writes the outcome back into the rows and the database. Validation
 * writes per-item results into the treatment rows. SaveClaimRequest_V6 copies those results again
 * and saves them through TandenModifier in one SQL transaction, optionally together with journal
 * records created by RecordModifier. Submission first checks journal records and clinic ID
 * uniqueness, then saves the receipt in its own transaction. Reversal hands its still open
 * connection and transaction back through its ref parameters.
 */
using System;
using System.Data;
using System.Security.Cryptography.X509Certificates;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV6;
using System.Web.Services.Protocols;
using OPUS.BusinessLogic;
using Ionic.Zip;

using System.Web.Services;
using log4net;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        #region Synchrounos claimrequests

        //REMARK 7.9.0.=> om patienten har tandvårdsbidrag registrerat, 
        //så lägger man in dessa 3 fr.o.m 2009: ATBUsageCount, TeethCount, UntreatedTeethCount 

        /// <summary>
        /// Validates claim request according to tanden specifications.
        /// </summary>
        public ValidateClaimResponse4Type TandenValidateClaimRequest_V6(string strUserSSN, int businessID, string organizationNo,
                                                                        ref DataSet ds, string country, string displayedPersonalNo,
                                                                        string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            // fcrt, opex and respt are declared outside the try so the second phase can read them.
            // Service errors are parked in opex and thrown after the catch, so GetOpusException
            // does not wrap them a second time.
            FullClaimRequest4Type fcrt = new FullClaimRequest4Type();
            OpusException opex = null;
            ResponseType respt = null;

            //Verify business
            if (!VerifyData_V6(organizationNo, strUserSSN, "12345678", "191212121212"))
                return new ValidateClaimResponse4Type();

            // When VerifyData_V6 fails, the method returns an empty response object, not null.
            // Callers therefore get an object with no item results and no service call is made.
            try
            {
                // Only row 0 of SEClaimMessage is read. With no rows the method returns null
                // without contacting the service.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return null;

                //The Patient's ATB usage
                var atbu = new ATBUsageType2();

                // iChoice is passed by ref to GetPatientIdentity_V6 so it can be replaced. Its
                // final value tells the serializer which identifier element fcrt.Item is written
                // as.
                ItemChoiceType2 iChoice = ItemChoiceType2.socialsecuritynumber;

                #region Instansiate and initiate webservice

                // Validation uses WSDefaultTimeout, while submit and reverse use
                // WSCriticalTimeout. The client certificate is picked per businessID.
                OPUS.DataAccess.Dental.TandenV6.TandenService dtws = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, this.WSDefaultTimeout);
                dtws.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
                #endregion Instansiate and initiate webservice

                #region Initiate messages
                DataRow dr = ds.Tables["SEClaimMessage"].Rows[0];

                string patientID = GetPatientIdentity_V6((int)dr["PatientActor_ID"], ref iChoice, country, displayedPersonalNo, euCertificate, passportNo);
                
                // An existing RequestID is reused. Otherwise a new GUID is generated and stored
                // back in the row, so a later submit of the same row sends the same id that
                // validation used.
                if (dr["RequestID"] != DBNull.Value)
                    fcrt.requestid = dr["RequestID"].ToString();
                else
                {
                    fcrt.requestid = System.Guid.NewGuid().ToString();
                    // The row keeps a Guid object, while the request carries its string form.
                    dr["RequestID"] = new Guid(fcrt.requestid);
                }

                fcrt.externalid = fcrt.requestid;
                fcrt.productname = _productname;
                fcrt.versionnumber = _productVersion;
                // Dashes are stripped first and then spaces, so "12 34-56" becomes "123456".
                fcrt.organizationnumber = organizationNo.Replace("-", "");
                fcrt.organizationnumber = fcrt.organizationnumber.Replace(" ", "");
                // ClinicID is read through NotDBNullInt and sent as decimal text.
                fcrt.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                fcrt.vendorname = _vendorname;
                // Only dashes are removed from the user number; spaces are kept, unlike the
                // organization number.
                fcrt.userid = strUserSSN.Replace("-", "");
                fcrt.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-", "");

                //FK2008HighCostReset
                fcrt.highcostreset = Functions.NotDBNullBool(dr["HighCostResetFlag"]);

                // The interface name is sent as the enum member name, "ValidateClaimv4".
                fcrt.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv4.ToString();

                // ItemElementName and Item must be set as a pair. Item holds the identifier text,
                // and ItemElementName names the XML element it is serialized under.
                fcrt.ItemElementName = iChoice;
                fcrt.Item = patientID;


                // The late-sending reason is only set when it is non-empty; otherwise the field
                // stays null and is left out of the request.
                if (Functions.NotDBNullString(dr["LateReason"]) != "")
                    fcrt.latesendingreason = dr["LateReason"].ToString();

                // A ClaimID of DBNull or the text "0" counts as absent here. The submit path only
                // skips DBNull or blank values.
                if (dr["ClaimID"] != DBNull.Value && dr["ClaimID"].ToString() != "0")
                {
                    fcrt.claimid = Functions.NotDBNullString(dr["ClaimID"]);
                }
                #endregion

                #region STB

                // The ATB block is sent only when ATBUsageCount is non-null and non-zero. The
                // (int) cast needs an Int32 column; any other type throws and is wrapped by
                // GetOpusException below.
                if (dr["ATBUsageCount"] != DBNull.Value && (int)dr["ATBUsageCount"] != 0)
                {
                    // atbnumber carries the usage count as text.
                    atbu.atbnumber = Functions.NotDBNullString(dr["ATBUsageCount"]);
                    atbu.teethcount = Functions.NotDBNullInt(dr["TeethCount"]).ToString();
                    atbu.untreatedteethcount = Functions.NotDBNullInt(dr["UntreatedTeethCount"]).ToString();

                    fcrt.atbusage = atbu;
                }

                // The STB block is attached only when the amount is positive. STBAmount must be a
                // decimal column for the cast to work.
                FullClaimRequest4TypeStbusage stb = new FullClaimRequest4TypeStbusage();
                if (dr["STBAmount"] != DBNull.Value && (decimal)dr["STBAmount"] > 0)
                {
                    // This uses the default decimal formatting of the current culture, so decimals
                    // are kept. The submit path formats with "#" and drops them.
                    stb.stbamountclaimed = dr["STBAmount"].ToString();
                    stb.stbcause = dr["STBCause"].ToString();  //obligatorisk f0036 om belopp > 0
                }

                //check within operator
                if (stb.stbamountclaimed != null)
                    fcrt.stbusage = stb;

                #endregion STB


                #region Initiate treatments
                // The request date comes from the first treatment row only. It is TreatmentDate in
                // RegularValidateSubmit mode and PlannedTreatmentDate otherwise. With no
                // treatments, fcrt.date stays DateTime.MinValue.
                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                        fcrt.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    else
                        fcrt.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                }

                // The array is sized from the whole treatment table, so an empty table sends an
                // empty array.
                fcrt.treatment = new FullClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    DataRow tandenValidateItemTypeV3 = ds.Tables["SEClaimMessageTreatments"].Rows[i];
                    fcrt.treatment[i] = new FullClaimRequest4TypeTreatment();
                    fcrt.treatment[i].itemid = Functions.NotDBNullInt(tandenValidateItemTypeV3["ItemID"]).ToString();
                    // Diagnosis codes are left-padded to four characters: "12" becomes "0012", and
                    // longer codes are unchanged.
                    fcrt.treatment[i].diagnosis = Functions.NotDBNullString(tandenValidateItemTypeV3["DiagnosisCode"]).PadLeft(4, '0');
                    // Alternative code
                    if (tandenValidateItemTypeV3["AlternateTreatmentCode"] != DBNull.Value && tandenValidateItemTypeV3["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        // A non-empty alternate code wins over the standard code. If both are
                        // missing, the treatment code stays null.
                        fcrt.treatment[i].treatment = Functions.NotDBNullString(tandenValidateItemTypeV3["AlternateTreatmentCode"]);
                    }
                    // Standard code
                    else if ((tandenValidateItemTypeV3["TreatmentCode"] != DBNull.Value))
                    {
                        fcrt.treatment[i].treatment = Functions.NotDBNullString(tandenValidateItemTypeV3["TreatmentCode"]);
                    }
                    // Referral is only sent when the value parses to 1. referralSpecified must be
                    // set as well, or the serializer leaves referral out. Non-numeric text makes
                    // int.Parse throw.
                    if ((tandenValidateItemTypeV3["Referral"] != DBNull.Value) && (int.Parse(tandenValidateItemTypeV3["Referral"].ToString()) == 1))
                    {
                        fcrt.treatment[i].referralSpecified = true;
                        fcrt.treatment[i].referral = true;
                    }

                    // Tooth becomes "NA" only for DBNull, and an empty string is sent as it is.
                    // Position becomes "NA" for both DBNull and empty. The submit path sends both
                    // unchanged.
                    if (tandenValidateItemTypeV3["Tooth"] != DBNull.Value)
                        fcrt.treatment[i].tooth = Functions.NotDBNullString(tandenValidateItemTypeV3["Tooth"]);
                    else
                        fcrt.treatment[i].tooth = "NA";
                    if (tandenValidateItemTypeV3["Position"] != DBNull.Value && tandenValidateItemTypeV3["Position"].ToString().Length != 0)
                        fcrt.treatment[i].position = Functions.NotDBNullString(tandenValidateItemTypeV3["Position"]);
                    else
                        fcrt.treatment[i].position = "NA";

                    // Math.Round on a decimal rounds half to even, so 100.5 is sent as "100" and
                    // 101.5 as "102".
                    fcrt.treatment[i].price = System.Math.Round(Functions.NotDBNullDecimal(tandenValidateItemTypeV3["Price"])).ToString();
                }
                #endregion Initiate treatments

                // Only the first row of the returned contract table is consulted, and only its
                // StartDate.
                DataSet dsDentalCareContractPatient = GetDentalCareContractByPatientID_V6(int.Parse(dr["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);

                // This is true only when a date was set, a contract exists, and the date is before
                // the contract start. For example, a claim dated 1 March against a contract
                // starting 1 April gives true.
                bool bclaimdateisbeforedentalcontraststart = fcrt.date > DateTime.MinValue
                                                && dsDentalCareContractPatient.Tables[0].Rows.Count > 0
                                            && fcrt.date < (DateTime)dsDentalCareContractPatient.Tables[0].Rows[0]["StartDate"];

                // The flag is constant inside the loop, so the loop only asks whether any
                // treatment row has Fordeling "N". If one does, a contract exists and the claim
                // date is not before its start, the request asks the service to disregard the
                // subscription.
                foreach (DataRow item in ds.Tables["SEClaimMessageTreatments"].Rows)
                {

                    if (dsDentalCareContractPatient.Tables[0].Rows.Count > 0 && item["Fordeling"].ToString() == "N")
                    {
                        if (bclaimdateisbeforedentalcontraststart == false)
                        {
                            fcrt.temporarilydisregardsubscription = true;
                            fcrt.temporarilydisregardsubscriptionSpecified = true;
                            break;
                        }
                    }
                }

                #region Send request, return response
                // Transport or SOAP exceptions from this call land in the catch below. A returned
                // error object is handled separately.
                respt = dtws.FKTVValidateClaimv4(fcrt);

                // A null reply or an ErrorResponseType is turned into opex here and thrown after
                // the catch.
                if (respt == null)
                    opex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (respt.GetType() == typeof(ErrorResponseType))
                    opex = GetOpusException_V6((ErrorResponseType)respt, true);
                #endregion Send request, return response
            }

            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            // This is thrown outside the first try, so the error built by GetOpusException_V6
            // reaches the caller as it is.
            if (opex != null) throw opex;

            try
            {
                // Any successful response type other than ValidateClaimResponse4Type makes the
                // method return null and leaves the DataSet untouched.
                if (respt.GetType() == typeof(ValidateClaimResponse4Type))
                {
                    ValidateClaimResponse4Type vcr4 = (ValidateClaimResponse4Type)respt;

                    // These table names differ in case from the ones above. DataTableCollection
                    // falls back to a case-insensitive match, so they resolve to the same tables.
                    DataView dv = new DataView(ds.Tables["SeClaimMessageTreatments"]);

                    DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];
                    // The row is marked validated and keeps the patient identifier and request id
                    // that were actually sent.
                    dr["Validated"] = true;
                    dr["ValidatedDate"] = System.DateTime.Now;
                    dr["PatientID"] = fcrt.Item;
                    dr["RequestID"] = fcrt.requestid;

                    // Every treatment is first reset to "A" with an empty comment. Items the
                    // response does not mention therefore end up as "A".
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    if (vcr4.itemresult != null)
                    {
                        for (int i = 0; i < vcr4.itemresult.Length; i++)
                        {
                            // The filter text is built from the returned itemid, for example
                            // "ItemID = 3". Only the first matching row is updated.
                            dv.RowFilter = "ItemID = " + vcr4.itemresult[i].itemid;
                            if (dv.Count > 0)
                            {
                                // The status is stored as the enum member name.
                                dv[0]["ValidationResult"] = vcr4.itemresult[i].status.ToString();
                                // The comment is appended to whatever the row already holds. After
                                // the reset above that is empty, but repeated entries for one item
                                // concatenate.
                                if (vcr4.itemresult[i].reimbursementcomment != null)
                                    dv[0]["ValidationResultComment"] = dv[0]["ValidationResultComment"]?.ToString() +
                                                                  vcr4.itemresult[i].reimbursementcomment.ToString();
                            }
                        }
                    }

                    return vcr4;
                }
                return null;
            }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Saves a validation result together with a journal entry. The claim message update and
        /// the record creation share one connection and transaction. The transaction is committed
        /// only when at least one record was created, so a zero count also undoes the claim message
        /// update. stbAmount defaults to 0.
        /// </summary>
        public DataSet SaveClaimRequest_V6(DataSet ds, ValidateClaimResponse4Type claimResponseType4, int employeeLicenseID, int businessLicenseID,
                                int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount,
                                decimal atbAmount, bool preassessment, decimal stbAmount = 0M)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                return ds;

            string memotextSTB = "";

            #region Update SeClaimRecord

            // The connection is opened before the try block, so failures while opening or
            // beginning the transaction propagate without the rollback and wrapping below.
            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();

            SqlTransaction trans = sqlCon.BeginTransaction();

            try
            {
                // The boolean result is ignored. With a null response no claim data is written,
                // but record creation still runs.
                UpdateSeClaimMessageTable_V6(ref sqlCon, ref trans, ref ds, claimResponseType4);

                #endregion

                #region Create patient and tandvardersattning records

                // RecordModifier gets the same LoginInfo and works inside the shared transaction
                // passed by ref.
                RecordModifier recordModifier = new RecordModifier();
                recordModifier.LoginInfo = LoginInfo;
                // The record creators receive a DataSet containing one empty "Journal" table.
                DataSet dsJournal = new DataSet();
                dsJournal.Tables.Add("Journal");
                int numberOfCreatedRecords = 0;

                // In preassessment mode only a preassessment record is created, linked to the
                // claim message ID of row 0.
                if (preassessment == true)
                {
                    // Create preassessment record
                    numberOfCreatedRecords = recordModifier.CreateSePreassessmentRecord(ref sqlCon,
                                                                                        ref trans,
                                                                                        dsJournal,
                                                                                        employeeLicenseID,
                                                                                        businessLicenseID,
                                                                                        customerID,
                                                                                        recordTextPatient,
                                                                                        userID,
                                                                                        (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    // Create journal record

                    //FK2008HighCostReset
                    DateTime dtHighCostReset = new DateTime();
                    // A DBNull HighCostResetFlag counts as false, as in the validate step.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // The reset date is the first treatment's treatmentDate moved to 00:01
                        // that day, so 14:30 on some day becomes 00:01 on the same day. Without
                        // the flag, dtHighCostReset stays default(DateTime) and the memo stays
                        // empty.
                        dtHighCostReset = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        dtHighCostReset = new DateTime(dtHighCostReset.Year, dtHighCostReset.Month, dtHighCostReset.Day, 0, 1, 0);
                        // ToShortDateString formats the date in the current culture.
                        memotextSTB = "Ersättningsperiod påbörjad, Datum " + dtHighCostReset.ToShortDateString();
                    }

                    // A DBNull ATBUsageCount is passed as 0.
                    numberOfCreatedRecords = recordModifier.CreateSeTVR2008Record(ref sqlCon,
                                                                              ref trans,
                                                                              dsJournal,
                                                                              employeeLicenseID,
                                                                              businessLicenseID,
                                                                              customerID,
                                                                              customerTVRID,
                                                                              recordTextPatient,
                                                                              recordTextTVR,
                                                                              userID,
                                                                              (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"],
                                                                              claimAmount,
                                                                              dtHighCostReset,
                                                                              memotextSTB,
                                                                              0, Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount, stbAmount, 0);
                }

                // A count of zero rolls back everything written through this transaction,
                // including the claim message update.
                if (numberOfCreatedRecords != 0)
                    trans.Commit();
                else
                    trans.Rollback();

                // ds may have been replaced through the ref parameter by the DataSet that
                // SaveSEClaimMessage_V3 returned.
                return ds;
            }
            catch (Exception ex)
            {
                // Any failure after the transaction began undoes all writes before the exception
                // is wrapped.
                trans.Rollback();
                throw GetOpusException(ex);
            }
            finally
            {
                // The connection is closed on every path, including the early return.
                sqlCon.Close();
            }

            #endregion

        }

        /// <summary>
        /// This overload only stores the validation result and creates no journal records. It
        /// commits whether or not UpdateSeClaimMessageTable_V6 wrote anything.
        /// </summary>
        public DataSet SaveClaimRequest_V6(DataSet ds, ValidateClaimResponse4Type claimResponseType4)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                return ds;

            #region Update SeClaimRecord

            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();

            SqlTransaction trans = sqlCon.BeginTransaction();

            try
            {
                UpdateSeClaimMessageTable_V6(ref sqlCon, ref trans, ref ds, claimResponseType4);
                trans.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                trans.Rollback();
                throw GetOpusException(ex);
            }
            finally
            {
                sqlCon.Close();
            }

            #endregion

        }

        /// <summary>
        /// Runs validation and then the full save in sequence. An exception from validation stops
        /// the save. A null validation result still reaches SaveClaimRequest_V6, where the claim
        /// update is skipped but record creation runs. stbAmount is passed as 0.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V6(string strUserSSN, int businessID, string organizationNo,
                                    DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID,
                                    int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
                                    decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                // Request claim validation from Tandvårdsdatabasen
                ValidateClaimResponse4Type claimResponseType4 = TandenValidateClaimRequest_V6(strUserSSN, businessID, organizationNo,
                                                                                                     ref ds, country, displayedPersonalNo, euCertificate, passportNo, claimMode);

                // Save the resonse to the database
                return this.SaveClaimRequest_V6(ds, claimResponseType4, employeeLicenseID, businessLicenseID,
                                                    customerID, customerTVRID, recordTextPatient, recordTextTVR, userID,
                                                    claimAmount, atbAmount, preassessment, default(decimal));


            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        //FK2008HighCostReset
        private bool UpdateSeClaimMessageTable_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds, ValidateClaimResponse4Type claimResponseType4)
        {
            // Row 0 is read before the null check. A null response returns false with nothing
            // written.
            DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];
            if (claimResponseType4 == null)
                return false;

            // The total claim amount from the response is stored on the claim message row.
            dr["OpusClaimAmountResult"] = claimResponseType4.claimamount;

            // treatmentAccepted turns false as soon as any returned item has status D.
            bool treatmentAccepted = true;
            if (claimResponseType4.itemresult != null)
                for (int i = 0; i < claimResponseType4.itemresult.Length; i++)
                {
                    // Select uses the same "ItemID = n" filter as validation, and only the first
                    // match is updated.
                    DataRow[] filteredArray = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType4.itemresult[i].itemid);

                    if (filteredArray.Length != 0)
                    {
                        // The enum value itself is assigned here, while validation stores its
                        // ToString text.
                        filteredArray[0]["ValidationResult"] = claimResponseType4.itemresult[i].status;
                        if (claimResponseType4.itemresult[i].reimbursementcomment != null)
                            filteredArray[0]["ValidationResultComment"] = filteredArray[0]["ValidationResultComment"]?.ToString() +
                                                                  claimResponseType4.itemresult[i].reimbursementcomment;
                        if (claimResponseType4.itemresult[i].status == ValidateClaimItemStatusType.D)
                            treatmentAccepted = false;
                    }
                }

            // Saving happens when no item was denied, or when the DataSet still has pending
            // changes even though an item was denied.
            if (treatmentAccepted || ds.HasChanges())
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = LoginInfo;
                // The returned DataSet replaces ds, and through the ref parameter the caller sees
                // it too.
                ds = tandenModifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);

                return true;
            }
            else
                return false;
        }
        #endregion //Synchrounos claimrequests   



        #region Asynchrounos claimrequests

        /// <summary>
        /// Submits the claim message at index currentRow. Both the claim message table and the
        /// treatment table must be non-empty, otherwise the DataSet is returned unchanged. After a
        /// receipt, the row is marked submitted and saved in its own transaction.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V6(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, string country, string displayedPersonalNo, string euCertificate
                                                                , string passportNo)
        {
            OpusException opex = null;
            ResponseType respt = null;
            SqlTransaction trans = null;
            SqlConnection sqlCon = null;

            if (!VerifyData_V6(organizationNo, strUserSSN, "12345678", "191212121212"))
                return ds; 

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                    return ds;

                // CheckTVRRecord_V6 must return at least two Journal rows for this claim message.
                // Fewer rows raise an OpusException, which the catch below wraps again.
                DataSet dsTVR = CheckTVRRecord_V6(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"]));
                if (dsTVR.Tables["Journal"].Rows.Count < 2)
                {
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal.", OpusExceptionType.Tanden, new Exception());
                }

                //The Patient's ATB usage
                var atbu = new ATBUsageType2();
                // stb is created up front but only attached when both a positive amount and a
                // non-zero cause are present.
                var stb = new FullClaimRequest4TypeStbusage();
                //The claimrequest.
                var fcrt = new FullClaimRequest4Type();
                ItemChoiceType2 iChoice = ItemChoiceType2.socialsecuritynumber;

                #region Instansiate and initiate webservice
                // Submission uses the critical timeout, not the default one used by validation.
                OPUS.DataAccess.Dental.TandenV6.TandenService dtws = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, this.WSCriticalTimeout);
                dtws.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
                #endregion Instansiate and initiate webservice

                #region Initiate messages

                DataRow drItem = null;
                // Unlike validation, this path reads the row at currentRow rather than row 0.
                DataRow dr = ds.Tables["SEClaimMessage"].Rows[currentRow];

                string patientID = GetPatientIdentity_V6((int)dr["PatientActor_ID"], ref iChoice, country, displayedPersonalNo, euCertificate, passportNo);

                if (dr["RequestID"] != DBNull.Value)
                    fcrt.requestid = dr["RequestID"].ToString();
                else
                {
                    fcrt.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(fcrt.requestid);
                }

                // Here any non-blank ClaimID is sent, "0" included.
                if (dr["ClaimID"] != DBNull.Value && dr["ClaimID"].ToString().Trim() != "")
                {
                    fcrt.claimid = dr["ClaimID"].ToString();
                }
                fcrt.externalid = fcrt.requestid;
                fcrt.productname = _productname;
                fcrt.versionnumber = _productVersion;
                fcrt.organizationnumber = organizationNo.Replace("-", "");
                fcrt.organizationnumber = fcrt.organizationnumber.Replace(" ", "");
                fcrt.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                fcrt.vendorname = _vendorname;
                fcrt.userid = strUserSSN.Replace("-", "");
                fcrt.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-", "");

                //FK2008HighCostReset
                fcrt.highcostreset = OPUS.General.Functions.NotDBNullBool(dr["HighCostResetFlag"]);

                // The interface name is sent as "SubmitClaimv4".
                fcrt.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaimv4.ToString();

                fcrt.ItemElementName = iChoice;
                fcrt.Item = patientID;

                if (Functions.NotDBNullString(dr["LateReason"]) != "")
                    fcrt.latesendingreason = dr["LateReason"].ToString();

                #endregion

                //Check unique clinicID
                if (CheckUniqueBusinessClinicID_V6(fcrt.clinicid, businessID).Tables["Business"].Rows.Count > 0)
                    throw new OpusException("Angivet klinikID (" + fcrt.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");


                #region STB
                // ATB data is sent only for a positive count. Each of the three fields is copied
                // only when non-null, so missing counts stay unset instead of "0".
                if (Functions.NotDBNullInt(dr["ATBUsageCount"]) > 0)
                {
                    if (dr["ATBUsageCount"] != DBNull.Value)
                        atbu.atbnumber = dr["ATBUsageCount"].ToString();

                    if (dr["TeethCount"] != DBNull.Value)
                        atbu.teethcount = dr["TeethCount"].ToString();

                    if (dr["UntreatedTeethCount"] != DBNull.Value)
                        atbu.untreatedteethcount = dr["UntreatedTeethCount"].ToString();

                    fcrt.atbusage = atbu;
                }
                // The "#" format drops decimals with rounding, so 1500.40 becomes "1500" and
                // 1500.60 becomes "1501". STBCause must be a non-null Int32 other than 0, or no
                // STB block is sent at all.
                if (dr["STBAmount"] != DBNull.Value)
                {
                    decimal dSTBAmount = System.Convert.ToDecimal(dr["STBAmount"]);
                    if (dSTBAmount > 0)
                    {
                        stb.stbamountclaimed = dSTBAmount.ToString("#");

                        if (dr["STBCause"] != DBNull.Value && (int)dr["STBCause"] != 0)
                        {
                            stb.stbcause = dr["STBCause"].ToString();

                            // Check within operator so null won't be default
                            fcrt.stbusage = stb;
                        }
                    }
                }
                #endregion STB

                // Treatments come from the child rows of this claim message through a relation
                // named "SeClaimMessageTreatments", which the DataSet must define.
                DataRow[] expDataRows = dr.GetChildRows("SeClaimMessageTreatments");

                fcrt.treatment = new FullClaimRequest4TypeTreatment[expDataRows.Length];

                for (int i = 0; i < expDataRows.Length; i++)
                {
                    drItem = expDataRows[i];

                    fcrt.treatment[i] = new FullClaimRequest4TypeTreatment();
                    fcrt.treatment[i].itemid = Functions.NotDBNullInt(drItem["ItemID"]).ToString();
                    fcrt.treatment[i].diagnosis = Functions.NotDBNullString(drItem["DiagnosisCode"]).PadLeft(4, '0');
                    //Alternativkod
                    if (drItem["AlternateTreatmentCode"] != DBNull.Value && drItem["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        fcrt.treatment[i].treatment = Functions.NotDBNullString(drItem["AlternateTreatmentCode"]);
                    }
                    // Standardkod
                    else if ((drItem["TreatmentCode"] != DBNull.Value))
                    {
                        fcrt.treatment[i].treatment = Functions.NotDBNullString(drItem["TreatmentCode"]);
                    }
                    if ((drItem["Referral"] != DBNull.Value) && (int.Parse(drItem["Referral"].ToString()) == 1))
                    {
                        fcrt.treatment[i].referralSpecified = true;
                        fcrt.treatment[i].referral = true;
                    }

                    // Tooth and position are sent as read, with no "NA" substitute for missing
                    // values.
                    fcrt.treatment[i].tooth = Functions.NotDBNullString(drItem["Tooth"]);
                    fcrt.treatment[i].position = Functions.NotDBNullString(drItem["Position"]);

                    // Prices are rounded half to even, as in validation.
                    fcrt.treatment[i].price = System.Math.Round(Functions.NotDBNullDecimal(drItem["Price"])).ToString();
                }

                // The date is always the first child row's TreatmentDate; there is no planned-date
                // mode here.
                if (expDataRows.Length != 0)
                {
                    fcrt.date = (DateTime)expDataRows[0]["TreatmentDate"];
                }

                // The contract check is the same as in validation.
                DataSet dsDentalCareContractPatient = GetDentalCareContractByPatientID_V6(int.Parse(dr["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);

                bool bclaimdateisbeforedentalcontraststart = fcrt.date > DateTime.MinValue 
                                                    && dsDentalCareContractPatient.Tables[0].Rows.Count > 0 
                                                    && fcrt.date < (DateTime)dsDentalCareContractPatient.Tables[0].Rows[0]["StartDate"];

                // This loop walks the whole treatment table, not just this message's child rows. A
                // Fordeling "N" row of another claim message also sets the flag.
                foreach (DataRow item in ds.Tables["SEClaimMessageTreatments"].Rows)
                {

                    if (dsDentalCareContractPatient.Tables[0].Rows.Count > 0 && item["Fordeling"].ToString() == "N")
                    {
                        if (bclaimdateisbeforedentalcontraststart == false)
                        {
                            fcrt.temporarilydisregardsubscription = true;
                            fcrt.temporarilydisregardsubscriptionSpecified = true;
                            break;
                        }
                    }
                }
              
                #region Send request, return response
                // A null reply or an ErrorResponseType becomes opex, which is thrown after the
                // catch.
                respt = dtws.FKTVSubmitClaimv4(fcrt);
                if (respt == null)
                    opex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (respt.GetType() == typeof(ErrorResponseType))
                    opex = GetOpusException_V6((ErrorResponseType)respt, true);
                #endregion Send request, return response
            }

            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (opex != null) throw opex;

            // A successful reply is cast to ReceiptType, so any other type throws here. That
            // exception is rethrown with no rollback, because no transaction exists yet.
            try
            {
                //Set the return values

                ReceiptType rct = (ReceiptType)respt;

                DataRow dr = ds.Tables["SeClaimMessage"].Rows[currentRow];
                // The stored RequestID is overwritten with the receipt's requestid, which must
                // parse as a Guid.
                dr["RequestID"] = new Guid(rct.requestid);

                dr["Submitted"] = true;
                dr["SubmittedDate"] = System.DateTime.Now;
                // The preassessment status is set to Saved only when it already holds a non-zero
                // value.
                if (OPUS.General.Functions.NotDBNullInt(dr["PreAssessmentClaimStatus"]) != 0)
                    dr["PreAssessmentClaimStatus"] = OPUS.Main.PreAssessmentClaimStatusType.Saved;

                // The database is written only after the service has returned a receipt. A failure
                // below rolls back the local save, but the submission has already reached the
                // service.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();
                trans = sqlCon.BeginTransaction();

                // This overload saves the DataSet as it stands, without response item results.
                UpdateSeClaimMessageTable_V6(ref sqlCon, ref trans, ref ds);

                trans.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                // trans is null if opening the connection failed, so there is nothing to roll
                // back.
                if (trans != null)
                    trans.Rollback();

                throw ex;
            }
            finally
            {
                if (sqlCon != null)
                    sqlCon.Close();
            }
        }




        /// <summary>
        /// Sends a reversal of the claim in OriginalClaimID of row 0. On success it assigns a fresh
        /// connection and an open, uncommitted transaction to the ref parameters. Committing and
        /// closing them is left to the caller.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V6(string strUserSSN, int businessID, string organizationNo, DataSet ds, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            OpusException opex = null;
            ResponseType respt = null;


            if (!VerifyData_V6(organizationNo, strUserSSN, "12345678", "191212121212"))
                return ds; 


            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                #region Instansiate and initiate webservice
                ReverseClaimRequestType rt = new ReverseClaimRequestType();
                OPUS.DataAccess.Dental.TandenV6.TandenService dtws = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, this.WSCriticalTimeout);

                dtws.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
                #endregion Instansiate and initiate webservice

                #region Initiate messages

                DataRow dr = null;
                // Only row 0 is used.
                dr = ds.Tables["SEClaimMessage"].Rows[0];

                if (dr["RequestID"] != DBNull.Value)
                    rt.requestid = dr["RequestID"].ToString();
                else
                {
                    rt.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(rt.requestid);
                }

                // The reversed claim is identified by OriginalClaimID. A DBNull value is sent as
                // an empty string.
                rt.claimid = dr["OriginalClaimID"].ToString();
                rt.productname = _productname;
                rt.versionnumber = _productVersion;
                rt.organizationnumber = organizationNo.Replace("-", "");
                rt.organizationnumber = rt.organizationnumber.Replace(" ", "");
                rt.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                rt.vendorname = _vendorname;
                rt.userid = strUserSSN.Replace("-", "");

                // The interface name is sent as "ReverseClaimv2".
                rt.shsinvokedinterface = RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();

                #endregion
                // A null reply or an ErrorResponseType becomes opex and is thrown after the catch.
                respt = dtws.FKTVReverseClaimv2(rt);
                if (respt == null)
                    opex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (respt.GetType() == typeof(ErrorResponseType))
                    opex = GetOpusException_V6((ErrorResponseType)respt, true);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
            if (opex != null) throw opex;


            #region Set the return values

            try
            {
                // Any successful reply that is not a ReceiptType throws here.
                ReceiptType rct = (ReceiptType)respt;

                DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];
                dr["RequestID"] = new Guid(rct.requestid);

                // A reversal marks the row Submitted with the current time, exactly as a submit
                // does.
                dr["Submitted"] = true;
                dr["SubmittedDate"] = System.DateTime.Now;

                // The incoming sqlCon and trans values are replaced. They are not closed or
                // committed here.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();

                trans = sqlCon.BeginTransaction();
                // The result is ignored, and the transaction is left open for the caller.
                UpdateSeClaimMessageTable_V6(ref sqlCon, ref trans, ref ds);

                return ds;
            }
            catch (Exception ex)
            {
                // If the failure came before a new transaction began, trans may still be the
                // caller's own transaction. In that case the caller's transaction is rolled back
                // and its connection closed. Both references are then cleared so the caller does
                // not reuse them.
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

        private bool UpdateSeClaimMessageTable_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
        {
            // This overload always returns true and saves the DataSet as it stands through
            // TandenModifier, inside the caller's transaction.
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = LoginInfo;
            // Because ds is passed by ref, the DataSet returned by SaveSEClaimMessage_V3 replaces
            // the caller's DataSet.
            ds = tandenModifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);

            return true;
        }
        #endregion //Asynchournos claimrequests      
    }
}
