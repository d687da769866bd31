// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Takes no arguments, so the web service alone decides which V8 statistical visits get
        /// marked as deleted.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V8()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V8();
        }

        /// <summary>
        /// Returns the V8 data for one statistical visit ID. SubmitStatisticalVisits_V8 calls it
        /// once per selected row and sends the row only when the first table of the result has
        /// rows.
        /// </summary>
        internal DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V8(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Passes the clinic ID straight to the web service and returns its DataSet unchanged.
        /// </summary>
        public DataSet GetStatisticalVisits_V8(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V8(clinicID);
        }

        /// <summary>
        /// V7 counterpart of SetSubmittedStatisticalVisitAsDeleted_V8, with the same shape.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V7()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V7();
        }

        /// <summary>
        /// V7 counterpart of GetStatisticalVisitsToSubmit_V8. SubmitStatisticalVisits_V7 uses it in
        /// the same way.
        /// </summary>
        internal DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V7(seStatisticalVisit_ID);
        }

        public DataSet GetStatisticalVisits_V7(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V7(clinicID);
        }

        /// <summary>
        /// Sends a claim for V8 validation under the patient named in the claim, who may differ
        /// from the customer on screen. Returns null when
        /// CheckIfCustomerIsSelected(ActorType.Patient) is false. ValidateRequest_V8 then passes
        /// that null on to its own caller.
        /// </summary>
        public ValidateClaimResponse6Type TandenValidateClaimRequest_V8(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = null;
                int claimActorID = 0;
                // Only a claim table with exactly one row supplies the patient. With zero or
                // several rows, claimActorID stays 0. The cast requires PatientActor_ID to hold a
                // boxed int.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    claimActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                // Reuses the loaded handler when the claim belongs to the active customer and
                // otherwise builds one for the claim's actor ID. This way the identity fields sent
                // always come from the claim's patient.
                if (claimActorID == _opusGlb.ActiveCustomer.ActorID)
                    ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    ph = new PatientHandler(claimActorID, false);

                // Sends the business actor ID, the organisation number and the patient's country
                // code, personal number, EU certificate and passport number. The DataSet goes by
                // ref, so the service may replace the caller's instance.
                return _opusGlb.DentalWebService.TandenValidateClaimRequest_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, ref dsToValidate,
                    ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, claimMode);
            }
            return null;
        }

        /// <summary>
        /// Full save overload. It forwards licence IDs, customer IDs, both record texts and the
        /// claim, ATB, STB and STE amounts to the service in the same order.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V8(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType, int employeeLicenseID,
            int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
            decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount, decimal steAmount)
        {
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
        }

        /// <summary>
        /// Short save overload that forwards only the claim DataSet and its validation response.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V8(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType)
        {
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType);
        }


        /// <summary>
        /// Returns Guid.Empty without calling the service when the selected-customer check for
        /// ActorType.Dentist fails. Otherwise it returns the Guid the service produced.
        /// </summary>
        public Guid TandenTestConnectivity_V7(string organizationNo)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Dentist))
                return _opusGlb.DentalWebService.TandenTestConnectivity_V7(_opusGlb.ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        /// <summary>
        /// The caller passes businessID third, but the service takes it first. The three
        /// TandenGetMessage_V7 overloads all reorder their arguments this way.
        /// </summary>
        public int TandenGetMessage_V7(string organizationNo, string clinicID, int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V7(businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Same as the previous overload, but this one also forwards a request ID to the service.
        /// </summary>
        public int TandenGetMessage_V7(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V7(businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// This overload adds a saveToDB flag and returns an FKResponseResultType instead of an
        /// int.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V7(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V7(businessID, organizationNo, clinicID, requestID, saveToDB);
        }


        /// <summary>
        /// Response getters from here on are keyed only by business ID and return the service's
        /// DataSet as is.
        /// </summary>
        public DataSet TandenGetPreAssessmentClaimResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPreAssessmentClaimResponse_V7(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetTestRoundTripResponse_V7(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubscriptionDentalcareResponse_V7(businessID);
        }

        public DataSet TandenGetErrorResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetErrorResponse_V7(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPaymentSpecificationResponse_V7(businessID);
        }



        /// <summary>
        /// Checks the patient against FK using the active business's clinic and organisation
        /// numbers and the active customer's identity fields. The cast to Patient follows the
        /// ActorType.Patient check. Returns null when that check fails.
        /// </summary>
        public DataSet TandenCheckPatient_V8()
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                Patient tmpPatient = (Patient)_opusGlb.ActiveCustomer;
                return _opusGlb.DentalWebService.TandenCheckPatient_V8(_opusGlb.ActiveBusiness.ActorID, _opusGlb.ActiveBusiness.ClinicNo,
                    _opusGlb.ActiveBusiness.OrgNo, _opusGlb.ActiveCustomer.ActorID, _opusGlb.ActiveCustomer.DisplayedPersonalNo,
                    tmpPatient.CountryCode, tmpPatient.EUCertificateNo, tmpPatient.PassportNo, false);
            }
            return null;
        }

        /// <summary>
        /// Registers a patient only after the user answers Yes to the GetTestimonalMessage
        /// question, and returns null otherwise. The organisation number and patient fields come
        /// from the arguments, while the business actor ID comes from the active business.
        /// </summary>
        public DataSet RegisterPatient_V8(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dsResp = null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                dsResp = _opusGlb.DentalWebService.TandenRegisterPatient_V8(_opusGlb.ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }
            return dsResp;
        }

        /// <summary>
        /// Unlike validation, a pre-assessment is only sent for the active customer. If the claim's
        /// PatientActor_ID differs from that customer, it returns Guid.Empty without calling the
        /// service. PatientActor_ID also stays 0 when the claim table does not have exactly one
        /// row.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V8(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                int claimActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    claimActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                if (claimActorID != ph.Data.ActorID) return Guid.Empty;

                return _opusGlb.DentalWebService.TandenPreAssessmentClaimRequest_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, ref dsToValidate,
                    ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            return Guid.Empty;
        }


        /// <summary>
        /// After a Yes to the confirmation question, walks every SeDentalCareContract row. Each row
        /// must belong to the active clinic. Unsent rows are then sent to FK as new contracts, as
        /// modifications or as subscription updates. A non-Yes answer is returned at once, with
        /// nothing sent.
        /// </summary>
        public DialogResult TandenSubmitDentalCareContracts_V8(DataSet dsContracts)
        {
            DialogResult dr = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (dr != DialogResult.Yes)
                return dr;
            PatientHandler ph = null;
            DataRow dataRowContract = null;
            System.Collections.Generic.List<string> codes = new System.Collections.Generic.List<string>();
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            // int.Parse throws a FormatException when the active business's ClinicNo is not
            // numeric, before any row is read.
            int clinicID_CurrentUser = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            int clinicID_DataRow = 0;
            int patientActorID = 0;
            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                dataRowContract = dsContracts.Tables["SeDentalCareContract"].Rows[i];
                string dataRowCompany = Functions.NotDBNullString(dataRowContract["OrganizationNumber"]);
                clinicID_DataRow = Functions.NotDBNullInt(dataRowContract["ClinicID"]);

                // Dashes are removed on both sides, so "12-34" and "1234" count as the same
                // organisation. The first row that fails the organisation or clinic check throws
                // an OpusException, and rows earlier in the table have already been sent by then.
                if (dataRowCompany.Replace("-", "") != orgNo.Replace("-", "") || clinicID_DataRow != clinicID_CurrentUser)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // ph is only loaded for rows without a SubmitDate. Rows that already have a
                // SubmitDate match neither branch below and are skipped.
                if (dataRowContract["SubmitDate"] == DBNull.Value)
                {
                    patientActorID = int.Parse(dataRowContract["PatientActor_ID"].ToString());
                    if (patientActorID == _opusGlb.ActiveCustomer.ActorID)
                        ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                    else
                        ph = new PatientHandler(patientActorID, false);
                }

                // Case split for unsent rows. Without a DentalCareContractID, the row is submitted
                // as a new contract together with its diagnosis codes. With an ID, a cancellation
                // or a changed end date goes to Modify, and anything else goes to
                // UpdateSubscription.
                if (dataRowContract["SubmitDate"] == DBNull.Value && dataRowContract["DentalCareContractID"] == DBNull.Value)
                {
                    // The child rows' foreign-key column is SeDentalCareContract_ID, with an
                    // underscore, and it is matched against the parent's SeDentalCareContractID.
                    foreach (DataRow dr1 in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + dataRowContract["SeDentalCareContractID"].ToString()))
                    {
                        codes.Add(dr1["DiagnosisCode"].ToString());
                    }
                    _opusGlb.DentalWebService.TandenSubmitDentalCareContract_V8(dataRowContract, codes, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                }
                else if (dataRowContract["SubmitDate"] == DBNull.Value && dataRowContract["DentalCareContractID"] != DBNull.Value)
                {
                    if (dataRowContract["CancelContract"] != DBNull.Value || dataRowContract["ChangedEndDate"] != DBNull.Value)
                    {
                        // Clone copies only the schema, so ImportRow leaves this contract as the
                        // single row. Passing Tables[0].Rows[0] requires SeDentalCareContract to
                        // be the first table in the schema.
                        DataSet dsTemp = dsContracts.Clone();
                        dsTemp.Tables["SeDentalCareContract"].ImportRow(dataRowContract);
                        _opusGlb.DentalWebService.TandenModifyDentalCareContract_V8(dsTemp.Tables[0].Rows[0], ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                    else
                    {
                        DataSet dsTemp = dsContracts.Clone();
                        dsTemp.Tables["SeDentalCareContract"].ImportRow(dataRowContract);
                        // The business ID comes from the row's Business_ID column rather than the
                        // active business. dsTemp goes by ref to the service.
                        _opusGlb.DentalWebService.TandenUpdateSubscription_V8(int.Parse(dataRowContract["Business_ID"].ToString()), orgNo, ref dsTemp, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                }
                // The code list is shared across iterations. Clearing it keeps one contract's
                // diagnosis codes from being sent with the next new contract.
                codes.Clear();
            }
            return dr;
        }





        /// <summary>
        /// Fetches one stored FK response message by its ID.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V8(int SeFKResponseMessageID)
        {
            return _opusGlb.DentalWebService.GetSeFKResponseMessageByID_V8(SeFKResponseMessageID);
        }

        public bool DeletePaymentSpecificationByID_V8(int SeFKResponseMessageID)
        {
            return _opusGlb.DentalWebService.DeletePaymentSpecificationByID_V8(SeFKResponseMessageID);
        }

        /// <summary>
        /// Any exception from the update is shown to the user as an error message and turned into
        /// false. Callers therefore only ever receive a bool.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V8(int SeClaimMessageID, string newClaimID)
        {
            try
            {
                return _opusGlb.DentalWebService.UpdateClaimIDBySeClaimMessageID_V8(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// The guard here is a positive business actor ID, not a selected-customer check. Returns
        /// Guid.Empty when there is no active business actor.
        /// </summary>
        public Guid TandenTestRoundTrip_V8(string organizationNo, string clinicID, string dentistID)
        {
            if (_opusGlb.ActiveBusiness.ActorID > 0)
                return _opusGlb.DentalWebService.TandenTestRoundTrip_V8(_opusGlb.ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            return Guid.Empty;
        }

        /// <summary>
        /// V8 counterpart of TandenTestConnectivity_V7, with the same ActorType.Dentist guard and
        /// the same Guid.Empty result.
        /// </summary>
        public Guid TandenTestConnectivity_V8(string organizationNo)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Dentist))
                return _opusGlb.DentalWebService.TandenTestConnectivity_V8(_opusGlb.ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        /// <summary>
        /// As in V7, businessID moves from third place to first place when forwarded. The same
        /// holds for all three V8 overloads.
        /// </summary>
        public int TandenGetMessage_V8(string organizationNo, string clinicID, int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V8(businessID, organizationNo, clinicID);
        }

        public int TandenGetMessage_V8(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V8(businessID, organizationNo, clinicID, requestID);
        }

        public FKResponseResultType TandenGetMessage_V8(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return _opusGlb.DentalWebService.TandenGetMessage_V8(businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// V8 response getters keyed by business ID, each passed straight through to the web
        /// service.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubmitClaimResponse_V8(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPreAssessmentClaimResponse_V8(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetTestRoundTripResponse_V8(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubscriptionDentalcareResponse_V8(businessID);
        }

        public DataSet TandenGetErrorResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetErrorResponse_V8(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V8(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPaymentSpecificationResponse_V8(businessID);
        }



        /// <summary>
        /// Overload that limits processing to one request ID. The overload below it omits that ID.
        /// </summary>
        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
        {
            return _opusGlb.DentalWebService.ProcessClaimResponses_V8(businessID, clinicID, requestID);
        }

        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID)
        {
            return _opusGlb.DentalWebService.ProcessClaimResponses_V8(businessID, clinicID);
        }

        /// <summary>
        /// Does nothing when the view is empty. Otherwise it shows a status form, looks up each
        /// row's visit data and sends it, skipping rows whose lookup returns an empty first table.
        /// The form is closed whether the loop ends normally or throws, and any exception is
        /// rethrown.
        /// </summary>
        internal void SubmitStatisticalVisits_V8(DataView dataView)
        {
            if (dataView.Count < 1) return;
            var fc = new frmSynchronousStatusInfo(1);
            fc.Show();
            try
            {
                foreach (DataRowView dr in dataView)
                {
                    // The SeStatisticalVisitID column must hold a value whose text parses as an
                    // int, or int.Parse throws and the status form closes.
                    var ds = GetStatisticalVisitsToSubmit_V8(int.Parse(dr["SeStatisticalVisitID"].ToString()));
                    if (ds.Tables[0].Rows.Count > 0)
                        _opusGlb.DentalWebService.TandenStatisticalVisitRequest_V8(dr, ds);
                }
                fc.Close();
            }
            catch (Exception ex)
            {
                fc.Close();
                throw ex;
            }
        }

        /// <summary>
        /// Processes dental care contract responses for the given business and clinic.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V8(int businessID, string clinicID)
        {
            return _opusGlb.DentalWebService.ProcessDentalCareContractResponses_V8(businessID, clinicID);
        }

        /// <summary>
        /// V7 counterpart of SubmitStatisticalVisits_V8. It has the same empty-view return, status
        /// form and close-then-rethrow handling.
        /// </summary>
        internal void SubmitStatisticalVisits_V7(DataView dataView)
        {
            if (dataView.Count < 1) return;
            var fc = new frmSynchronousStatusInfo(1);
            fc.Show();
            try
            {
                foreach (DataRowView dr in dataView)
                {
                    var ds = GetStatisticalVisitsToSubmit_V7(int.Parse(dr["SeStatisticalVisitID"].ToString()));
                    if (ds.Tables[0].Rows.Count > 0)
                        _opusGlb.DentalWebService.TandenStatisticalVisitRequest_V7(dr, ds);
                }
                fc.Close();
            }
            catch (Exception ex)
            {
                fc.Close();
                throw ex;
            }
        }

        public DataSet TandenGetSubmitClaimResponse_V7(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubmitClaimResponse_V7(businessID);
        }

        /// <summary>
        /// Writes clinic, provider, tooth, ATB, STB and high-cost values into the first claim row.
        /// It then marks new treatment rows as added, sends the claim for V8 validation and shows
        /// an approved or not-approved message. Returns null, with no status form shown, when the
        /// claim table has no rows.
        /// </summary>
        public object ValidateRequest_V8(System.Data.DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause,
            bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate,
            FKClaimMode claimMode, Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse6Type validationResult = null;
            frmSynchronousStatusInfo fc = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
                // The provider number is the employee's personal number without dashes, so
                // "1234-56" becomes "123456". When the employee's country code is set and is not
                // "SE", the employee's OrgNo is used instead.
                string socSecNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    socSecNo = _opusGlb.ActiveEmployee.OrgNo;


                // Only the first SeClaimMessage row is filled in, even when the table has more.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    fc.Show();
                    // DoEvents lets the status form paint before the blocking web service call
                    // below.
                    System.Windows.Forms.Application.DoEvents();

                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];

                    drClaim["ClinicID"] = clinicNo;
                    drClaim["ProviderSocialInsuranceNo"] = socSecNo;

                    // Tooth counts are written only when setTeeth is true. Otherwise the row keeps
                    // whatever counts it already had.
                    if (setTeeth)
                    {
                        drClaim["TeethCount"] = teethCount;
                        drClaim["UntreatedTeethCount"] = untreatedTeehCount;
                    }
                    // ATB count and amount are always overwritten. STB amount and cause are
                    // written only for a positive STBCause, so with a cause of 0 the old STB
                    // values stay.
                    drClaim["ATBUsageCount"] = noOfATBUsage;
                    drClaim["ATBAmount"] = ATBAmount;
                    if (STBCause > 0)
                    {
                        drClaim["STBAmount"] = STBAmount;
                        drClaim["STBCause"] = STBCause;
                    }
                    drClaim["HighCostResetFlag"] = resetHighCost;
                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow item in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // Treatments with an ID of 0 or less count as new. SetAdded works only
                            // on an Unchanged row, so AcceptChanges runs first. The row then ends
                            // up Added even if it was Modified before.
                            if (Functions.NotDBNullInt(item["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                item.AcceptChanges();
                                item.SetAdded();
                            }
                            // The planned date goes to every treatment row, not just the new ones.
                            if (setPlannedTreatmentDate)
                                item["PlannedTreatmentDate"] = plannedTreatmentDate;
                        }
                    }

                    string businessNo = _opusGlb.ActiveBusiness.OrgNo;
                    // dsClaim goes by ref, so after this call it may refer to the DataSet returned
                    // by the service.
                    validationResult = TandenValidateClaimRequest_V8(businessNo, ref dsClaim, claimMode);

                    // Closing the form before the message boxes keeps it from lingering behind
                    // them. A null result returns here, with no message shown.
                    fc.Close();
                    if (validationResult == null)
                        return null;

                    // Validation counts as not approved only when some item comes back with status
                    // D (denied). Other item statuses do not change the message shown.
                    bool okStatus = true;
                    // A null itemresult array leaves okStatus true, so it counts as approved.
                    if (validationResult.itemresult != null)
                        for (int i = 0; i < validationResult.itemresult.Length; i++)
                            if (validationResult.itemresult[i].status == ValidateClaimItemStatusType.D)
                                okStatus = false;

                    // The approved message appears only when showValidatedOkMsg is set. The
                    // not-approved message is shown regardless of that flag.
                    if (okStatus && showValidatedOkMsg)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\n" +
                            "Valideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    }
                    else if (!okStatus)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                    }
                }
                return validationResult;

            }
            catch (OpusException ex)
            {
                fc.Close();
                throw ex;
            }
            finally
            {
                // The finally block runs on every exit, including the early null return. Close can
                // therefore be called more than once on the same form.
                if (null != fc) fc.Close();
            }
        }

        /// <summary>
        /// Maps the byte codes in TreatmentPerformed (1–3) and ProviderRole (1–4) to the V8 enums.
        /// Any other value, 0 included, keeps the defaults Kontroll and Behörig_tandläkare.
        /// Example: TreatmentPerformed 2 with ProviderRole 7 gives Akut_behandling and
        /// Behörig_tandläkare.
        /// </summary>
        private void SetV8Parameters(DataRow dr, out TreatmentPerformedType treatmentPerformedType, out DentistRoleType dentistRoleType)
        {
            treatmentPerformedType = TreatmentPerformedType.Kontroll;
            dentistRoleType = DentistRoleType.Behörig_tandläkare;

            byte treatmentPerformed = Functions.NotDBNullByte(dr["TreatmentPerformed"]);
            if (treatmentPerformed == 1)
                treatmentPerformedType = TreatmentPerformedType.Kontroll;
            if (treatmentPerformed == 2)
                treatmentPerformedType = TreatmentPerformedType.Akut_behandling;
            if (treatmentPerformed == 3)
                treatmentPerformedType = TreatmentPerformedType.Ej_undersökning_behandling_provtagning;

            byte providerRole = Functions.NotDBNullByte(dr["ProviderRole"]);
            if (providerRole == 1)
                dentistRoleType = DentistRoleType.Behörig_tandläkare;
            if (providerRole == 2)
                dentistRoleType = DentistRoleType.Specialisttandläkare;
            if (providerRole == 3)
                dentistRoleType = DentistRoleType.Legitimerad_tandhygienist;
            if (providerRole == 4)
                dentistRoleType = DentistRoleType.Student;
        }

        /// <summary>
        /// On Yes, submits and saves one claim and replaces the caller's DataSet with the one the
        /// service returns. On any other answer, only a warning is shown that the claim is saved
        /// but not sent to FK. Either way, the dialog result is returned.
        /// </summary>
        public DialogResult TandenSubmitAndSaveClaimRequest_V8(string organizationNumber, ref System.Data.DataSet dsToValidate)
        {
            DialogResult dr = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dr)
            {
                PatientHandler ph = null;
                int claimActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    claimActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                // Rows[0] is read without a count check, so the claim table must have at least one
                // row or this throws an IndexOutOfRangeException.
                DataRow dataRowClaim = dsToValidate.Tables["SeClaimMessage"].Rows[0];
                TreatmentPerformedType treatmentPerformedType;
                DentistRoleType dentistRoleType;
                // The enum values must be derived before the submit call, because they are passed
                // as its last two arguments.
                SetV8Parameters(dataRowClaim, out treatmentPerformedType, out dentistRoleType);

                if (claimActorID == _opusGlb.ActiveCustomer.ActorID)
                    ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    ph = new PatientHandler(claimActorID, false);

                dsToValidate = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, 0, dsToValidate, ph.Data.CountryCode,
                    ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, treatmentPerformedType, dentistRoleType);
            }
            else
            {
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }
            return dr;
        }

        /// <summary>
        /// Batch submit. Each SEClaimMessage row is copied with its treatments into its own
        /// DataSet. Its identity fields are read from the caller-named table, and the copy is
        /// submitted only if no earlier-dated claims remain unsent. Every copy, sent or not, is
        /// merged into the returned DataSet with any RowError it carries.
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V8(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID,
            string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country, displayedPersonalNo, euCertificate, passportNo;
            int clinicID;
            DateTime createDateTime;
            DataSet result = new DataSet();

            // Loop all claims (one per customer) included in the dataset
            foreach (DataRow drCustomer in ds.Tables["SEClaimMessage"].Rows)
            {
                // Clone and ImportRow give each submit exactly one claim. GetChildRows requires ds
                // to define a relation named SEClaimMessageTreatments.
                DataSet dsCopy = ds.Clone();
                dsCopy.Tables["SEClaimMessage"].ImportRow(drCustomer);
                foreach (DataRow drChild in drCustomer.GetChildRows("SEClaimMessageTreatments"))
                {
                    dsCopy.Tables["SEClaimMessageTreatments"].ImportRow(drChild);
                }

                // Find the dataRow in the customer dataset
                DataRow[] customerRows;
                // The filter joins the caller's column name to the claim's PatientActor_ID, and
                // the first match is used. With no match, nothing is sent and the copy is merged
                // unchanged.
                customerRows = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + drCustomer["PatientActor_ID"]);
                if (0 != customerRows.Length)
                {
                    DataRow customer = customerRows[0];
                    country = customer[columnNameCountry].ToString();
                    displayedPersonalNo = customer[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = customer[columnNameEuCertificate].ToString();
                    passportNo = customer[columnNamePassportNo].ToString();
                    // The casts require ClinicID to hold an int and CreatedDate to hold a
                    // DateTime. A DBNull in either throws an InvalidCastException, which the
                    // OpusException handler below does not catch.
                    clinicID = (int)drCustomer["ClinicID"];
                    createDateTime = (DateTime)drCustomer["CreatedDate"];

                    TreatmentPerformedType treatmentPerformedType;
                    DentistRoleType dentistRoleType;

                    SetV8Parameters(drCustomer, out treatmentPerformedType, out dentistRoleType);

                    try
                    {
                        // The third argument is the claim's created date. If the service counts
                        // any earlier claims for this clinic and personal number, the row gets a
                        // RowError on both the original and the copy. That error asks the user to
                        // send the earlier claims first.
                        if (_opusGlb.DentalWebService.CountPreviousClaims(clinicID, displayedPersonalNo, createDateTime, true) == 0)
                        {
                            dsCopy = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V8(businessID, orgNo, 0, dsCopy, country, displayedPersonalNo, euCertificate, passportNo, treatmentPerformedType, dentistRoleType);
                        }
                        else
                        {
                            drCustomer.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dsCopy.Tables["SEClaimMessage"].Rows[0].RowError = drCustomer.RowError;
                        }
                    }
                    catch (OpusException ex)
                    {
                        // On an OpusException, the base handler runs, the message becomes the
                        // row's RowError, and the user is asked whether to continue. On No, the
                        // current copy is merged and the partial result is returned, leaving the
                        // remaining claims unprocessed.
                        base.HandleError(ex);
                        drCustomer.RowError = ex.Message;
                        dsCopy.Tables["SEClaimMessage"].Rows[0].RowError = drCustomer.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            result.Merge(dsCopy);
                            return result;
                        }
                    }
                }
                result.Merge(dsCopy);
            }

            return result;
        }

        /// <summary>
        /// Asks the confirmation question and, on Yes, runs the batch under the active business's
        /// actor ID. Returns null on any other answer. dsToValidate is passed by ref but is never
        /// reassigned here.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests_V8(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo,
            string columnNameEuCertificate, string columnNamePassportNo)
        {
            DialogResult dr = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dr)
            {
                return SubmitAndSaveClaimRequests_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo,
                    columnNameEuCertificate, columnNamePassportNo);
            }
            return null;
        }
    }
}
