// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV2;
using System.Text.RegularExpressions;
using System.Globalization;

namespace OPUS.UI.Dental
{
public partial class UISeTVR2008 : BaseUI
    {
    /// <summary>
    /// This short overload saves with only the data set and the V2 response, without license or
    /// amount data.
    /// </summary>
    public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, ValidateClaimResponse2Type claimResponseType)
    {
        return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType);
    }

    /// <summary>
    /// The full V2 save forwards every value unchanged. Unlike the V8 save, it has no
    /// reattached-cost totals.
    /// </summary>
    public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, ValidateClaimResponse2Type claimResponseType, int employeeLicenseID, int businessLicenseID,
                                                      int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, 
                                                      decimal claimAmount, decimal atbAmount, bool preassessment)
    {
        return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
            recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
    }

    /// <summary>
    /// Resolves the patient in the same way as the V8 validation. The selection check and the
    /// handler come from _opusGlb, while the active customer's ID is read from
    /// OpusGlobal.Instance(). The method returns null when no patient is selected.
    /// </summary>
    public ValidateClaimResponse2Type TandenValidateClaimRequest_V2(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
    {
        if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient)) // 1 - Patient
        {

				PatientHandler patient = null;
            int actorIDInDataSet=0;
			// With zero or several claim rows, the ID stays 0, and a PatientHandler is built for
			// actor 0 unless the active customer has ID 0.
			if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1) {
				actorIDInDataSet = (int) dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
			}
            if (actorIDInDataSet == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
				patient = (PatientHandler)(_opusGlb.ActiveCustomerHandler);
            }
            else
            {
                patient = new PatientHandler(actorIDInDataSet, false);
            }

		// The ref argument lets the V2 service replace the caller's data set, as in the V8 path.
		return OpusGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V2(_opusGlb.ActiveBusiness.ActorID, organizationNumber, ref dsToValidate,
             patient.Data.CountryCode, patient.Data.DisplayedPersonalNo, patient.Data.EUCertificateNo, patient.Data.PassportNo, claimMode);
        }
        return null;
    }

    public DataSet TandenGetPaymentSpecificationResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetPaymentSpecificationResponse_V2(businessID);
    }

    /// <summary>
    /// This overload is the only one that takes saveToDB, and it returns the service's
    /// FKResponseResultType instead of an int. The two int overloads below differ only in whether a
    /// requestID is passed.
    /// </summary>
    public FKResponseResultType TandenGetMessage_V2(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB) {
        return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V2(businessID, organizationNo, clinicID, requestID, saveToDB); 
    }

    public int TandenGetMessage_V2(string organizationNo, string clinicID, int businessID, Guid requestID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V2(businessID, organizationNo, clinicID, requestID);
    }

    public int TandenGetMessage_V2(string organizationNo, string clinicID, int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V2(businessID, organizationNo, clinicID);
    }

    public Guid TandenTestRoundTrip_V2(string organizationNo, string clinicID, string dentistID)
    {
        // Same rule as the V1 round trip: a business with a positive ActorID is required, or
        // Guid.Empty is returned.
        if (_opusGlb.ActiveBusiness.ActorID > 0)
        {
            return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip_V2(_opusGlb.ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
        }
        return Guid.Empty;
    }

    /// <summary>
    /// Any exception is shown to the user and turned into false, so callers only ever see a bool.
    /// </summary>
    public bool UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID)
    {
        try
        {
            return OpusGlobal.Instance().DentalWebService.UpdateClaimIDBySeClaimMessageID_V2(SeClaimMessageID, newClaimID);
        }
        catch (Exception ex)
        {
            UserMessage.ShowError(ex.Message);
            return false;
        }
    }

    /// <summary>
    /// Submits and saves the claim in the dataset after the user has confirmed.
    /// If the user declines, a warning is shown that the claim is saved but not sent.
    /// </summary>
    /// <param name="organizationNumber"></param>
    /// <param name="dsToValidate"></param>
    /// <returns>returns the answer of the user</returns>
    public DialogResult TandenSubmitAndSaveClaimRequest_V2(string organizationNumber, ref DataSet dsToValidate)
    {
        // Unlike TandenSubmitAndSaveClaimRequest, there is no check for a selected patient before
        // asking, and ActiveCustomer is read directly on Yes.
        DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());
        if (DialogResult.Yes == result)
        {
            PatientHandler patient = null;
            int actorIDInDataSet=0;
			if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1) {
				actorIDInDataSet = (int) dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
			}
            if (actorIDInDataSet == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
                patient = (PatientHandler)(_opusGlb.ActiveCustomerHandler);
            }
            else
            {
                patient = new PatientHandler(actorIDInDataSet, false);
            }
            // Submits the claim at row index 0 and replaces the caller's data set with the
            // service's result.
            dsToValidate = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V2(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, 0, dsToValidate, 
                patient.Data.CountryCode, patient.Data.DisplayedPersonalNo, patient.Data.EUCertificateNo, patient.Data.PassportNo);
        }
        else
        {
            // On any answer other than Yes, nothing is sent, and this warning is shown before the
            // answer is returned.
            UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
        }
        return result;
    }

    /// <summary>
    /// Asks first and returns any answer other than Yes unchanged. Each contract must belong to the
    /// active business and clinic, or an exception stops the loop after earlier contracts were
    /// sent. An unsent contract goes out as a first submission or as an update, depending on
    /// whether it already has a DentalCareContractID.
    /// </summary>
    public DialogResult TandenSubmitDentalCareContracts_V2(DataSet dsContracts)
    {
        DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());

        if (result != DialogResult.Yes) { return result; }

        PatientHandler patient = null;

        DataRow contractRow = null;

        var diagnosisCode = new List<string>();

        string orgNo = _opusGlb.ActiveBusiness.OrgNo;
        int clinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
        int clinicIDInDataRow = 0;
        int actorIDInDataRow = 0;
        for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
        {
            contractRow = dsContracts.Tables["SeDentalCareContract"].Rows[i];
            var orgNoInDataRow = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
            clinicIDInDataRow = Functions.NotDBNullInt(contractRow["ClinicID"]);
            // Dashes are removed on both sides before comparing, so "12-34" in the row matches
            // "1234" for the active business.
            if (orgNoInDataRow.Replace("-", "") != orgNo.Replace("-", "") || clinicIDInDataRow != clinicID)
            {
                throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
            }

            // The patient is resolved only for contracts without a submit date. Both send branches
            // also require that, so patient is always set when it is used. Contracts that already
            // have a submit date are skipped entirely.
            if (contractRow["SubmitDate"] == DBNull.Value)
            {
                // int.Parse on the text form throws if PatientActor_ID is null or not numeric.
                actorIDInDataRow = int.Parse(contractRow["PatientActor_ID"].ToString());
                if (actorIDInDataRow == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    patient = (PatientHandler)(_opusGlb.ActiveCustomerHandler);
                }
                else
                {
                    patient = new PatientHandler(actorIDInDataRow, false);
                }
            }
            if (contractRow["SubmitDate"] == DBNull.Value && contractRow["DentalCareContractID"] == DBNull.Value) //First send
            {
                // Diagnosis codes are gathered only for a first submission. The resend path below
                // sends the contract row without them.
                foreach (DataRow row in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + contractRow["SeDentalCareContractID"].ToString()))
                {
                    diagnosisCode.Add(row["DiagnosisCode"].ToString());
                }

                OpusGlobal.Instance().DentalWebService.TandenSubmitDentalCareContract_V2(contractRow, diagnosisCode, patient.Data.CountryCode, patient.Data.DisplayedPersonalNo, patient.Data.EUCertificateNo, patient.Data.PassportNo);
            }
            else if (contractRow["SubmitDate"] == DBNull.Value && contractRow["DentalCareContractID"] != DBNull.Value)//Resend
            {
                // Clone gives empty tables with the same schema, so the update call receives a
                // data set holding only this contract. Business_ID comes from the row, while the
                // organization number is the active business's.
                DataSet contracts = dsContracts.Clone();
                contracts.Tables["SeDentalCareContract"].ImportRow(contractRow);

                OpusGlobal.Instance().DentalWebService.TandenUpdateSubscription_V2(int.Parse(contractRow["Business_ID"].ToString()), orgNo, ref contracts,
                    patient.Data.CountryCode, patient.Data.DisplayedPersonalNo, patient.Data.EUCertificateNo, patient.Data.PassportNo);
            }
            // Clearing the list keeps codes from one contract out of the next.
            diagnosisCode.Clear();
        }

        return result;
    }

    /// <summary>
    /// Method for FK validation requests, Manual Handling and Computerized Handling.
    /// It will return the returned dataset with added data, or the given dataset if no patient is selected.
    /// </summary>
    /// <param name="dsToValidate"></param>
    /// <param name="employeeLicenseID"></param>
    /// <param name="businessLicenseID"></param>
    /// <param name="customerID"></param>
    /// <param name="customerTVRID"></param>
    /// <param name="recordTextPatient"></param>
    /// <param name="recordTextTVR"></param>
    /// <param name="userID"></param>
    /// <param name="claimAmount"></param>
    /// <param name="claimMode"></param>
    /// <returns></returns>
    public DataSet TandenValidateAndSaveClaimRequest_V2(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID,
        int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
    {
		
        // A null response (no patient selected) skips saving, and the method returns the data set
        // as it stands after the validation call.
        ValidateClaimResponse2Type claimResponseType = this.TandenValidateClaimRequest_V2(organizationNumber, ref dsToValidate, claimMode);
		if (claimResponseType != null)
        {
            return this.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR,
                                                       userID, claimAmount, atbAmount, preassessment);
        }
        return dsToValidate;
    }

    /// <summary>
    /// A pre-assessment is sent only for the active customer. A different patient in the claim, or
    /// zero or several claim rows, returns Guid.Empty without a call.
    /// </summary>
    public Guid TandenPreAssessmentClaimRequest_V2(string organizationNumber, ref DataSet dsToValidate)
    {
        if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient)) // 1 - Patient
        {
            PatientHandler patient = (PatientHandler)(_opusGlb.ActiveCustomerHandler);

            int actorIDInDataSet = 0;
            if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
            {
                actorIDInDataSet = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
            }
            if (actorIDInDataSet != patient.Data.ActorID)
            {
                return Guid.Empty;
            }

            return OpusGlobal.Instance().DentalWebService.TandenPreAssessmentClaimRequest_V2(_opusGlb.ActiveBusiness.ActorID, organizationNumber, ref dsToValidate,
             patient.Data.CountryCode, patient.Data.DisplayedPersonalNo, patient.Data.EUCertificateNo, patient.Data.PassportNo);
        }
        return Guid.Empty;
    }

    public DataSet RegisterPatient_V2(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate,
        string displayedPersonalNo, string euCertificate, string passportNo)
    {
        DataSet retVal = null;

        // Registration is sent only on Yes. Any other answer returns null.
        if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
        {
            retVal = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V2(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo,
                country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
        }

        return retVal;
    }

    public DataSet TandenCheckPatient_V2()
    {
        // The patient's country code, EU certificate and passport number are read through an
        // as-cast of ActiveCustomer to Patient. The last argument is passed as false, as in the
        // older check.
        if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient)) // 1 - Patient
        {
            return _opusGlb.DentalWebService.TandenCheckPatient_V2(_opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveBusiness.OrgNo,
                _opusGlb.ActiveCustomer.ActorID, _opusGlb.ActiveCustomer.DisplayedPersonalNo, (_opusGlb.ActiveCustomer as Patient).CountryCode,
                (_opusGlb.ActiveCustomer as Patient).EUCertificateNo, (_opusGlb.ActiveCustomer as Patient).PassportNo, false);
        }
        return null;
    }


    /// <summary>
    /// Works like SubmitAndSaveClaimRequests with the V2 service. Claims are copied one by one into
    /// dsFinnished, and count is that claim's position in it. The row is sent only when
    /// CountPreviousClaims is 0, and dsFinnished is merged into dsToSent after each pass.
    /// </summary>
    private DataSet SubmitAndSaveClaimRequests_V2(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID,string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
    {
        string countryCode;
        string displayedPersonalNo;
        string euCertificate;
        string passportNo;

        var dsFinnished = ds.Clone();
        DataSet dsToSent = new DataSet();

        var count = 0;
        foreach (DataRow mainRow in ds.Tables["SEClaimMessage"].Rows)
        {
            dsFinnished.Tables["SEClaimMessage"].ImportRow(mainRow);
            foreach (DataRow childRow in mainRow.GetChildRows("SEClaimMessageTreatments"))
            {
                dsFinnished.Tables["SEClaimMessageTreatments"].ImportRow(childRow);
            }

            // FirstOrDefault yields null when no patient row matches. The claim is then copied but
            // neither sent nor marked with an error.
            var patientRow = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + mainRow["PatientActor_ID"]).FirstOrDefault();
            if (patientRow != null)
            {
                countryCode = patientRow[columnNameCountry].ToString();
                displayedPersonalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                euCertificate = patientRow[columnNameEuCertificate].ToString();
                passportNo = patientRow[columnNamePassportNo].ToString();

                int clinicID = (int)mainRow["ClinicID"];

                var createdDate = (DateTime)mainRow["CreatedDate"];

                try
                {
                    if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, displayedPersonalNo, createdDate, true) == 0)
                    {
                        // The service gets the whole accumulated data set and the current index,
                        // and its return replaces dsFinnished for the following claims.
                        dsFinnished = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V2(businessID, orgNo, count, dsFinnished, countryCode, displayedPersonalNo, euCertificate, passportNo);
                    }
                    else
                    {
                        // Here the row error goes on the source row in ds. The copy in dsFinnished
                        // was imported before the error was set, so the message shows in the
                        // caller's input data set.
                        mainRow.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                    }
                }
                catch (OpusException ex)
                {
                    // Only OpusException is caught. The error is reported and stored on the source
                    // row. If the user answers No, the method returns everything merged so far,
                    // including this claim.
                    this.HandleError(ex);
                    mainRow.RowError = ex.Message;
                    if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                    {
                        dsToSent.Merge(dsFinnished);
                        return dsToSent;
                    }
                }
            }

            count = count + 1;
            // The whole dsFinnished is merged after every pass, so skipped and failed claims are
            // part of the result.
            dsToSent.Merge(dsFinnished);
        }

        return dsToSent;




    }











    /// <summary>
    /// Submits and saves each claim in the dataset, using the patient data found in the given table and columns.
    /// Returns null if the user does not confirm.
    /// </summary>
    /// <param name="organizationNumber"></param>
    /// <param name="dsToValidate"></param>
    /// <param name="tableName"></param>
    /// <param name="columnNamePatientActorID"></param>
    /// <param name="columnNameCountry"></param>
    /// <param name="columnNameDisplayedPersonalNo"></param>
    /// <param name="columnNameEuCertificate"></param>
    /// <param name="columnNamePassportNo"></param>
    public DataSet TandenSubmitAndSaveClaimRequests_V2(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
    {
        // Returns null when the user does not answer Yes. The by-ref data set is passed on but not
        // reassigned here.
        DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());
        if (DialogResult.Yes == result)
        {
            return this.SubmitAndSaveClaimRequests_V2(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        return null;
    }

    public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
    {
        return OpusGlobal.Instance().DentalWebService.ProcessDentalCareContractResponses_V2(businessID, clinicID);
    }

    /// <summary>
    /// This overload passes a request ID to the V2 response processing. The one below processes
    /// without it.
    /// </summary>
    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, System.Guid requestID)
    {
        return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V2(businessID, clinicID, requestID);
    }

    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
    {
        return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V2(businessID, clinicID);
    }

    /// <summary>
    /// Differs from ValidateRequest in three ways. It also writes ATBAmount, it does not renumber
    /// ItemID, and it returns null when validation returns null. A denial is always reported, while
    /// approval is shown only when showValidatedOkMsg is true.
    /// </summary>
    public object ValidateRequest_V2(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate,
        DateTime plannedTreatmentDate, FKClaimMode claimMode, Form parent, bool showValidatedOkMsg)
    {
		
	
        ValidateClaimResponse2Type validateClaimResponseType = null;
        var frmStatus = new OPUS.UI.General.frmSynchronousStatusInfo(1);
        try
        {
            string clinicID = _opusGlb.ActiveBusiness.ClinicNo;
			// Dashes are removed from the employee's number, so "12-34" is sent as "1234".
			string providerSocialInsuranceNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
            {
                // OPOR-951: Vi skall skicka {OrgNo} i {socialInsuranceNo}, om anställd är registrerad med annan nationalitet än svensk
                providerSocialInsuranceNo = _opusGlb.ActiveEmployee.OrgNo;
            }
            // With no claim row, nothing is stamped or sent, and null is returned.
            if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
            {
                frmStatus.Show();
                // DoEvents lets the status window paint before the blocking call.
                Application.DoEvents();
                // Only the first claim row receives the clinic, provider, teeth and ATB values.
                DataRow claimRow = dsClaim.Tables["SeClaimMessage"].Rows[0];
                claimRow["ClinicID"] = clinicID;
                claimRow["ProviderSocialInsuranceNo"] = providerSocialInsuranceNo;
                if (setTeeth)
                {
                    claimRow["TeethCount"] = teethCount;
                    claimRow["UntreatedTeethCount"] = untreatedTeehCount;
                }
                claimRow["ATBUsageCount"] = noOfATBUsage;
                claimRow["ATBAmount"] = ATBAmount;
                claimRow["HighCostResetFlag"] = resetHighCost;

				if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
				{
					// Rows whose ID is not positive go through AcceptChanges so that SetAdded,
					// which needs an Unchanged row, can mark them as Added. Only when
					// setPlannedTreatmentDate is true does every row get the same planned date.
					dsClaim.Tables["SEClaimMessageTreatments"].Rows.Cast<DataRow>().ToList().ForEach(p => { if (Functions.NotDBNullInt(p["SEClaimMessageTreatmentsID"]) <= 0) { p.AcceptChanges(); p.SetAdded(); } if (setPlannedTreatmentDate){ 
						p["PlannedTreatmentDate"] = plannedTreatmentDate; }});
				}

                var orgNo = _opusGlb.ActiveBusiness.OrgNo;
                validateClaimResponseType = TandenValidateClaimRequest_V2(orgNo, ref dsClaim, claimMode);
                frmStatus.Close();
                // This early return still runs the finally block, so the status window is closed.
                if (validateClaimResponseType == null)
                    return null;
                bool isClaimApproved = true;
                if (validateClaimResponseType.itemresult != null)
                {
                    for (int i = 0; i < validateClaimResponseType.itemresult.Length; i++)
                    {
                        // A single item with status D marks the whole claim as not approved, and a
                        // null item list counts as approved.
                        if (validateClaimResponseType.itemresult[i].status == ClaimItemStatusType.D)
                            isClaimApproved = false;
                    }
                }
                if (isClaimApproved && showValidatedOkMsg)
                    UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                else if (!isClaimApproved)
                    UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
            }
            return validateClaimResponseType;
        }
        catch (OpusException oex)
        {
            // Only OpusException is caught here. Other exceptions pass through, with finally still
            // closing the status window.
            frmStatus.Close();
            throw oex;
        }
        finally
        {
            if (frmStatus != null)
            {
                frmStatus.Close();
            }
        }
    }

    /// <summary>
    /// These _V2 response getters call the web service's unversioned methods with the same
    /// arguments.
    /// </summary>
    public DataSet GetSeFKResponseMessageByID_V2(int SeFKResponseMessageID)
    {
        return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID(SeFKResponseMessageID);
    }

    public DataSet TandenGetErrorResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
    }

    public DataSet TandenGetSubscriptionDentalcareResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
    }

    public DataSet TandenGetTestRoundTripResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
    }

	public DataSet TandenGetPreAssessmentClaimResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
    }

	public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
    }

    public Guid TandenTestConnectivity_V2(string organizationNo)
    {
        // Unlike TandenTestConnectivity, which accepts any selection, this method requires a
        // business to be the selected customer. Otherwise it returns Guid.Empty.
        if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Business))
        {
            return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(_opusGlb.ActiveBusiness.ActorID, organizationNo);
        }
        return Guid.Empty;
    }

    }
}
