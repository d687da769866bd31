// Members moved unchanged out of TandenFacade.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;
using System.ServiceModel;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Kontrollerar om en behandling kan returneras (giltighet, ersättningsbelopp etc)
        /// </summary>
        /// <returns>xml med förhandsbedömningsresultat för behandlingen</returns>
        public OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string strUserSSN, int businessID, string organizationNo,
                   ref DataSet ds, string country, string displayedPersonalNo,
                   string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            FullClaimRequest5Type request = new FullClaimRequest5Type();
            OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV7.ResponseType response = null;

            // When VerifyData_V7 rejects the organization and user numbers, an empty response is
            // returned and nothing is sent to the service or written to the dataset.
            if (!VerifyData_V7(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return new ValidateClaimResponse5Type();
            }
            try
            {
                // Returns null when there is no claim row; SaveClaimRequest_V7 then skips the
                // summary update, because UpdateSeClaimMessageTable_V7 returns false on a null
                // response.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return null;
                }

                ATBUsageType2 atbUsage = new ATBUsageType2();

                // Validation uses WSDefaultTimeout, while submission uses WSCriticalTimeout.
                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V7(businessID));

                DataRow SeCMRow = ds.Tables["SEClaimMessage"].Rows[0];

                // add patient id dependant on what data was supplied in request
                ItemChoiceType3 itemChoiceType = ItemChoiceType3.socialsecuritynumber;

                // GetPatientIdentity_V7 sets itemChoiceType through ref, so it has to run before
                // request.ItemElementName is assigned; the element name and the identity value
                // must describe the same kind of id.
                string patientIdentity = GetPatientIdentity_V7((int)SeCMRow["PatientActor_ID"], ref itemChoiceType, country,
                    displayedPersonalNo, euCertificate, passportNo);


                // if there is a unique request id for the claim, use that one.
                // otherwise, create a new one.
                if (SeCMRow["RequestID"] != DBNull.Value)
                {
                    // Reusing the stored RequestID keeps the same request id when a claim is
                    // validated again and then submitted.
                    request.requestid = SeCMRow["RequestID"].ToString();
                }
                else
                {
                    // create a new one
                    request.requestid = System.Guid.NewGuid().ToString();
                    // A new id is written back as a Guid, so the RequestID column holds a Guid and
                    // the request holds the same value as a string.
                    SeCMRow["RequestID"] = new System.Guid(request.requestid);
                }
                // externalid always equals requestid.
                request.externalid = request.requestid;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Dashes and spaces are stripped from the organization number, so "556677-8899" is
                // sent as "5566778899".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = Functions.NotDBNullInt(SeCMRow["ClinicID"]).ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.dentistid = Functions.NotDBNullString(SeCMRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                request.highcostreset = Functions.NotDBNullBool(SeCMRow["HighCostResetFlag"]);
                // new attribute
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv5.ToString();

                request.ItemElementName = itemChoiceType;
                request.Item = patientIdentity;

                if (Functions.NotDBNullString(SeCMRow["LateReason"]) != "")
                {
                    request.latesendingreason = SeCMRow["LateReason"].ToString();
                }

                // A ClaimID of "0" counts as no claim yet, and claimid is then left unset in the
                // request.
                if (SeCMRow["ClaimID"] != DBNull.Value && SeCMRow["ClaimID"].ToString() != "0")
                {
                    request.claimid = Functions.NotDBNullString(SeCMRow["ClaimID"]);
                }

                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // A regular validate-and-submit dates the claim by the first treatment's
                    // TreatmentDate; every other mode uses PlannedTreatmentDate, and either cast
                    // throws if that column is DBNull.
                    if (claimMode == OPUS.Main.FKClaimMode.RegularValidateSubmit)
                    {
                        request.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        request.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }

                // The ATB block is sent only for a non-zero usage count; the (int) cast expects
                // the column to hold an Int32.
                if (SeCMRow["ATBUsageCount"] != DBNull.Value && (int)SeCMRow["ATBUsageCount"] != 0)
                {
                    atbUsage.atbnumber = Functions.NotDBNullString(SeCMRow["ATBUsageCount"]);
                    atbUsage.teethcount = Functions.NotDBNullInt(SeCMRow["TeethCount"]).ToString();
                    atbUsage.untreatedteethcount = Functions.NotDBNullInt(SeCMRow["UntreatedTeethCount"]).ToString();

                    request.atbusage = atbUsage;
                }

                FullClaimRequest5TypeStbusage stbUsage = new FullClaimRequest5TypeStbusage();

                // The STB block is sent only when the amount is above 0; stbamountclaimed stays
                // null otherwise, and the check after this depends on that.
                if (SeCMRow["STBAmount"] != DBNull.Value && ((decimal)SeCMRow["STBAmount"]) > 0)
                {
                    stbUsage.stbamountclaimed = SeCMRow["STBAmount"].ToString();
                    stbUsage.stbcause = SeCMRow["STBCause"].ToString();
                }

                if (stbUsage.stbamountclaimed != null)
                    request.stbusage = stbUsage;


                // One treatment element for each row of the whole SEClaimMessageTreatments table,
                // not only the child rows of the first claim row as in the submit path.
                request.treatment = new FullClaimRequest5TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    DataRow seTRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request.treatment[i] = new FullClaimRequest5TypeTreatment();

                    request.treatment[i].itemid = Functions.NotDBNullInt(seTRow["ItemID"]).ToString();
                    // Diagnosis codes are padded to four characters with leading zeros, so "12"
                    // becomes "0012" and an empty code becomes "0000".
                    request.treatment[i].diagnosis = Functions.NotDBNullString(seTRow["DiagnosisCode"]).PadLeft(4, '0');

                    // A non-empty AlternateTreatmentCode takes precedence over TreatmentCode; if
                    // both are DBNull, treatment stays unset.
                    if (seTRow["AlternateTreatmentCode"] != DBNull.Value &&
                        seTRow["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seTRow["AlternateTreatmentCode"]);
                    }
                    else if (seTRow["TreatmentCode"] != DBNull.Value)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seTRow["TreatmentCode"]);
                    }

                    // Referral is parsed from the text of the column, so any value that is not an
                    // integer throws here; referralSpecified is needed for the serializer to emit
                    // the flag.
                    if (seTRow["Referral"] != DBNull.Value && int.Parse(seTRow["Referral"].ToString()) == 1)
                    {
                        request.treatment[i].referralSpecified = true;
                        request.treatment[i].referral = true;
                    }

                    if (seTRow["Tooth"] != DBNull.Value)
                    {
                        request.treatment[i].tooth = Functions.NotDBNullString(seTRow["Tooth"]);
                    }
                    else
                    {
                        // A missing tooth or position is sent as "NA" during validation; the
                        // submit path sends an empty string instead.
                        request.treatment[i].tooth = "NA";
                    }

                    if (seTRow["Position"] != DBNull.Value && seTRow["Position"].ToString().Length > 0)
                    {
                        request.treatment[i].position = Functions.NotDBNullString(seTRow["Position"]);
                    }
                    else
                    {
                        request.treatment[i].position = "NA";
                    }

                    // The price is rounded to a whole number with banker's rounding, so 250.5 goes
                    // to "250" and 251.5 to "252".
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(seTRow["Price"])).ToString();
                }
                
                DataSet dsDentalCareContracts = GetDentalCareContractByPatientID_V7(int.Parse(SeCMRow["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // Only the first contract row's StartDate is checked; dateValid_1 holds when the
                // claim date lies before that start date.
                bool dateValid_1 = request.date > DateTime.MinValue && dsDentalCareContracts.Tables[0].Rows.Count > 0 && request.date < (DateTime)(dsDentalCareContracts.Tables[0].Rows[0]["StartDate"]);

                foreach (DataRow seCMTreatmentRow in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // When the patient has a contract, a treatment marked Fordeling "N" dated on
                    // or after the contract start sets the flag on the whole request; one matching
                    // row is enough.
                    if (dsDentalCareContracts.Tables[0].Rows.Count > 0 && seCMTreatmentRow["Fordeling"].ToString() == "N" && !dateValid_1)
                    {
                        request.temporarilydisregardsubscription = true;
                        request.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }

                response = ws.FKTVValidateClaimv5(request);

                if (response == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    // The service reports errors as an ErrorResponseType response rather than a
                    // fault, so this case is converted here and thrown after the try block.
                    if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
                    {
                        opusEx = GetOpusException_V7((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)response, true);
                    }
                }
            }
            catch (Exception ex)
            {
                // The catch only covers building and sending the request; opusEx is thrown outside
                // it so it is not wrapped a second time.
                throw GetOpusException(ex);
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            try
            {
                // Any response type other than ValidateClaimResponse5Type yields null.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type))
                {
                    OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5 =
                        (OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)response;

                    DataView itemView = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                    DataRow claimRow = ds.Tables["SeClaimMessage"].Rows[0];

                    // mark this row as validated!
                    claimRow["Validated"] = true;
                    // Only the in-memory rows change here; the database is written later by
                    // SaveClaimRequest_V7 through UpdateSeClaimMessageTable_V7.
                    claimRow["ValidatedDate"] = DateTime.Now;
                    claimRow["PatientID"] = request.Item;
                    claimRow["RequestID"] = request.requestid;

                    // reset's all ValidationResult's in case we have new validations from TV
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        // Every item is first set to "A" with an empty comment, so items the
                        // service leaves out of itemresult end up as "A".
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    // mark the items as validated
                    if (claimResponseType5.itemresult != null)
                    {
                        for (int i = 0; i < claimResponseType5.itemresult.Length; i++)
                        {
                            // The RowFilter is built from the returned itemid, which matches only
                            // if ItemID is numeric.
                            itemView.RowFilter = "ItemID = " + claimResponseType5.itemresult[i].itemid;
                            if (itemView.Count > 0)
                            {
                                if (claimResponseType5.itemresult[i].fte)
                                {
                                    // SubsidyType is 1 when the item result carries fte, otherwise
                                    // 0.
                                    itemView[0]["SubsidyType"] = 1;
                                }
                                else
                                {
                                    itemView[0]["SubsidyType"] = 0;
                                }

                                itemView[0]["ValidationResult"] = claimResponseType5.itemresult[i].status.ToString();
                                if (claimResponseType5.itemresult[i].reimbursementcomment != null)
                                {
                                    // The comment is appended to whatever the row holds, which
                                    // after the reset above is the empty string.
                                    itemView[0]["ValidationResultComment"] = (itemView[0]["ValidationResultComment"] != System.DBNull.Value ? itemView[0]["ValidationResultComment"] : "") + claimResponseType5.itemresult[i].reimbursementcomment.ToString();
                                }
                            }
                        }
                    }

                    // add commentaries
                    if (claimResponseType5.commentary != null)
                    {
                        for (int i = 0; i < claimResponseType5.commentary.Length; i++)
                        {
                            int comId = claimResponseType5.commentary[i].id;
                            string comCode = claimResponseType5.commentary[i].code;
                            string comComment = claimResponseType5.commentary[i].commentary;
                        }
                    }

                    return claimResponseType5;
                }
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Skickar en ersättningsförfrågan till FK innan FK-filen ska skapas och sparar svaret i databasen.
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="customerTVRID"></param>
        /// <param name="userID"></param>
        /// <returns></returns>
        public DataSet TandenValidateAndSaveClaimRequest_V7(string strUserSSN, int businessID,
                    string organizationNo, DataSet ds,
                    string country, string displayedPersonalNo,
                    string euCertificate, string passportNo,
                    int employeeLicenseID, int businessLicenseID,
                    int customerID, int customerTVRID, string recordTextPatient,
                    string recordTextTVR, int userID, decimal claimAmount,
                    FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                //
                // Validate the claims
                //

                OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5 =
                    TandenValidateClaimRequest_V7(strUserSSN, businessID,
                    organizationNo, ref ds,
                    country, displayedPersonalNo,
                    euCertificate, passportNo, claimMode);

                // This path always saves STB and STE amounts of 0.
                return SaveClaimRequest_V7(ds, claimResponseType5,
                    employeeLicenseID, businessLicenseID, customerID,
                    customerTVRID, recordTextPatient,
                    recordTextTVR, userID, claimAmount, atbAmount, preassessment,
                    0, 0);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }
    }
}
