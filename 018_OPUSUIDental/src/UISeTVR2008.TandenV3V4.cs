// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Gives the UI its entry points for the Tanden V3 and V4 exchanges with Försäkringskassan.
        /// Most methods forward to the global DentalWebService using the active business's actor ID
        /// or organization number. Calls that send data first ask the user to confirm with
        /// GetTestimonalMessage. Claim and contract submissions load the patient behind each row,
        /// reusing the active customer's handler when the IDs match, and pass that patient's
        /// identity numbers. The bulk claim submit sends claims one by one, holds back rows with
        /// earlier unsent claims and merges the results. ValidateRequest_V4 repeats the V3
        /// validation flow with V4 types.
        /// </summary>
        public DataSet RegisterPatient_V4(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = null;
            // The registration is sent only on Yes. Any other answer returns null without calling
            // the service.
            if (System.Windows.Forms.DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                ds = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V4(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }
            return ds;
        }

        /// <summary>
        /// Returns null when no patient is selected. Otherwise the active customer is cast to
        /// Patient, which throws if it is another actor type.
        /// </summary>
        public DataSet TandenCheckPatient_V4()
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                OpusGlobal app = OpusGlobal.Instance();
                OPUS.Data.Main.Patient pat = (OPUS.Data.Main.Patient)app.ActiveCustomer;
                return app.DentalWebService.TandenCheckPatient_V4(
                    app.ActiveBusiness.ActorID,
                    app.ActiveBusiness.OrgNo,
                    app.ActiveCustomer.ActorID,
                    app.ActiveCustomer.DisplayedPersonalNo,
                    pat.CountryCode,
                    pat.EUCertificateNo,
                    pat.PassportNo,
                    false);
            }
            return null;
        }

        public DataSet TandenGetPaymentSpecificationResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPaymentSpecificationResponse_V3(businessID);
        }

        /// <summary>
        /// The service takes businessID first, so the argument order differs from this method's own
        /// signature. saveToDB is forwarded as given.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V3(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V3(businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// Create new claimid record based on SeClaimMessage_ID and bump up one number
        /// The FK respons record gets still same SeClaimMessage_ID but new claim_ID
        /// </summary>
        /// <param name="SeClaimMessageID"></param>
        /// <param name="newClaimID"></param>
        /// <returns></returns>
        public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
        {
            // Any exception, not only OpusException, is shown to the user and turned into false.
            // Callers see a failure only as a false result.
            try
            {
                return OpusGlobal.Instance().DentalWebService.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        public DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessDentalCareContractResponses_V3(businessID, clinicID);
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate)
        {
            PatientHandler ph = null;
            int patientActorID = 0;
            // The user's answer is returned in every case, so callers can tell whether the claim
            // was sent.
            DialogResult dlgRes = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dlgRes)
            {
                // The patient ID is read only when there is exactly one claim row; otherwise it
                // stays 0 and a handler is built for actor 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = ((int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]);

                if (patientActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientActorID, false);
                }

                // A row position of 0 is passed, whereas the bulk path passes each claim's
                // position in its list. The returned dataset replaces the caller's through ref.
                dsToValidate = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, 0, dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            else
            {
                // On any answer but Yes, nothing is sent. The warning tells the user the request
                // is saved but not sent to FK.
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }

            return dlgRes;
        }

        /// <summary>
        /// Submit xml dentalcare contract message to FK and save it if successfully
        /// </summary>
        /// <param name="dsContracts"></param>
        /// <returns></returns>
        public DialogResult TandenSubmitDentalCareContracts_V3(DataSet dsContracts)
        {
            // Nothing is read or sent unless the user answers Yes.
            DialogResult dlgRes = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (dlgRes != DialogResult.Yes)
                return dlgRes;
            PatientHandler ph = null;
            DataRow row = null;
            List<string> diagnosisCodes = new List<String>();
            
            string activeBusinessOrgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;

            // int.Parse throws if the active business's clinic number is not numeric, before any
            // contract is processed.
            int activeBusinessClinicID = int.Parse(OpusGlobal.Instance().ActiveBusiness.ClinicNo);
            int acceptClinicID = 0;
            int patientID = 0;

            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                row = dsContracts.Tables["SeDentalCareContract"].Rows[i];

                string orgNo = Functions.NotDBNullString(row["OrganizationNumber"]);
                acceptClinicID = Functions.NotDBNullInt(row["ClinicID"]);

                // Organization numbers are compared with hyphens removed, so "123456-7890" matches
                // "1234567890". A mismatch in organization number or clinic throws and ends the
                // loop. Contracts processed on earlier iterations have already gone to the
                // service.
                if(orgNo.Replace("-", "")!=activeBusinessOrgNo.Replace("-","") || acceptClinicID != activeBusinessClinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // A patient is loaded only for unsubmitted rows. Rows with a SubmitDate match
                // neither branch below, so nothing is sent for them.
                if (row["SubmitDate"] == DBNull.Value)
                {
                    patientID = int.Parse(row["PatientActor_ID"].ToString());

                    if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                        ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                    else
                        ph = new PatientHandler(patientID, false);
                }
                //nytt rad
                if (row["SubmitDate"] == DBNull.Value && row["DentalCareContractID"] == DBNull.Value)
                {
                    // A row without a DentalCareContractID is a new contract. It is sent together
                    // with the diagnosis codes from its child rows, matched through
                    // SeDentalCareContract_ID.
                    foreach (DataRow r in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + row["SeDentalCareContractID"].ToString()))
                    {
                        diagnosisCodes.Add(r["DiagnosisCode"].ToString());
                    }

                    OpusGlobal.Instance().DentalWebService.TandenSubmitDentalCareContract_V3(row, diagnosisCodes, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                }
                //uppdaterar rad
                else if (row["SubmitDate"] == DBNull.Value && row["DentalCareContractID"] != DBNull.Value)
                {
                    // An existing contract is sent as an update. The clone keeps the schema, and
                    // only this row is imported, so the service receives just this contract.
                    DataSet dsTemp = dsContracts.Clone();
                    dsTemp.Tables["SeDentalCareContract"].ImportRow(row);
                    OpusGlobal.Instance().DentalWebService.TandenUpdateSubscription_V3(int.Parse(row["Business_ID"].ToString()), activeBusinessOrgNo, ref dsTemp, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                }
                // The code list is cleared after each row so that diagnosis codes never carry over
                // to the next contract.
                diagnosisCodes.Clear();
            }

            return dlgRes;
        }

        /// <summary>
        /// förhandsbedömning - FASTIG
        /// </summary>
        /// <param name="organizationNumber"></param>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public Guid TandenPreAssessmentClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                // Only the active customer is accepted. A claim for another patient, or a table
                // without exactly one claim row (leaving ID 0), returns Guid.Empty without sending
                // anything.
                PatientHandler ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                int patientActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = ((int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]);

                if (patientActorID != ph.Data.ActorID)
                { return System.Guid.Empty; }

                // The caller gets the Guid returned by the service, while Guid.Empty from the
                // branches around it means nothing was sent.
                return OpusGlobal.Instance().DentalWebService.TandenPreAssessmentClaimRequest_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            return System.Guid.Empty;
        }

        /// <summary>
        /// Registrerar PatientTjänst
        /// </summary>
        /// <returns>Svarsdataset</returns>
        public DataSet RegisterPatient_V3(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = null;
            // As in RegisterPatient_V4, the V3 registration is sent only on Yes; otherwise null is
            // returned.
            if (System.Windows.Forms.DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                ds = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }
            return ds;
        }

        /// <summary>
        /// Kontrollerar i tandenweben omo den aktuella patienten finns med 
        /// i tandvårdsregistret samt om patienten är ogift omy den har något giltigt avtal
        /// </summary>
        /// <returns>In pararmetern dsAnswer omlämnar sant om patienten finns i registret mm</returns>
        public DataSet TandenCheckPatient_V3()
        {
            // Same check as TandenCheckPatient_V4 but through the V3 service call. It returns null
            // when no patient is selected.
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                OpusGlobal app = OpusGlobal.Instance();
                OPUS.Data.Main.Patient pat = (OPUS.Data.Main.Patient)app.ActiveCustomer;
                return app.DentalWebService.TandenCheckPatient_V3(app.ActiveBusiness.ActorID, app.ActiveBusiness.OrgNo, app.ActiveCustomer.ActorID, app.ActiveCustomer.DisplayedPersonalNo, pat.CountryCode, pat.EUCertificateNo, pat.PassportNo, false);
            }
            return null;
        }







        /// <summary>
        /// Submit and save list of claims and do separat validation on each
        /// </summary>
        /// <param name="ds"></param>
        /// <returns>DataSet con resultado de la interaccion con FK</returns>
        private DataSet SubmitAndSaveClaimRequests_V3(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country;
            string personalNo;
            string EUCertificateNo;
            string passportNo;
            int clinicID;
            DateTime createdDate;
            DataRow[] personData;
            // dsToValidate starts as an empty copy of the schema. Each claim and its treatment
            // rows are imported into it before sending, and each pass merges its contents into
            // final.
            DataSet dsToValidate = ds.Clone();
            DataSet final = new DataSet();
            int i = 0;
            foreach (DataRow row in ds.Tables["SEClaimMessage"].Rows)
            {
                dsToValidate.Tables["SEClaimMessage"].ImportRow(row);
                // GetChildRows follows the relation named SEClaimMessageTreatments in the source
                // dataset, so that relation must exist there.
                DataRow[] rows = row.GetChildRows("SEClaimMessageTreatments");
                foreach (DataRow rowTreatments in rows)
                {
                    dsToValidate.Tables["SEClaimMessageTreatments"].ImportRow(rowTreatments);
                }

                // The person row is found by patient actor ID in the caller-named table and
                // columns. With no match, the claim is still imported and merged, but it is not
                // sent and no row error is set.
                personData = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]);
                if (personData.Length > 0)
                {
                    DataRow r = personData[0];
                    country = r[columnNameCountry].ToString();
                    personalNo = r[columnNameDisplayedPersonalNo].ToString();
                    EUCertificateNo = r[columnNameEuCertificate].ToString();
                    passportNo = r[columnNamePassportNo].ToString();
                    clinicID = (int)(row["ClinicID"]);
                    createdDate = (DateTime)(row["CreatedDate"]);

                    try
                    {
                        // A claim is sent only when CountPreviousClaims returns 0 for this clinic,
                        // personal number and creation date. Otherwise the source row gets an
                        // error saying the earlier claims must be sent first.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // i is the claim's position in the source table. It is counted for
                            // every row, including rows that were held back or not found.
                            dsToValidate = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V3(businessID, orgNo, i, dsToValidate, country, personalNo, EUCertificateNo, passportNo);
                        }
                        else
                        {
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                        }
                    }
                    catch (OpusException ex)
                    {
                        // After a service error, the message is logged and kept as the row's
                        // RowError, and the user decides whether to go on. On No, the results so
                        // far plus the current working set are returned at once.
                        base.HandleError(ex);
                        row.RowError = ex.Message;
                        if (DialogResult.No == OPUS.UI.General.UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            final.Merge(dsToValidate);
                            return final;
                        }
                    }
                }
                i++;
                // Merging after every row lets final collect each claim's outcome, including rows
                // that only carry an error.
                final.Merge(dsToValidate);
            }

            return final;
        }

        /// <summary>
        /// Hämta och spara tandenWebServiceSvar
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V3(businessID, clinicID);
        }













        /// <summary>
        /// Submit xml message to FK and save it if successfully
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public DataSet TandenSubmitAndSaveClaimRequests_V3(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Returns null unless the user confirms. The ref parameter is never reassigned here,
            // so results come back only through the return value.
            DialogResult dlgRes = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (dlgRes == DialogResult.Yes)
            {
                return SubmitAndSaveClaimRequests_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            };
            return null;
        }

        /// <summary>
        /// This overload passes a request ID but no saveToDB flag, and it returns an int rather
        /// than an FKResponseResultType.
        /// </summary>
        public int TandenGetMessage_V3(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V3(businessID, organizationNo, clinicID, requestID);
        }

        public int TandenGetMessage_V3(string organizationNo, string clinicID, int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V3(businessID, organizationNo, clinicID);
        }

        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V3(businessID, clinicID, requestID);
        }

        internal void SubmitStatisticalVisits(DataView dataView)
        {
            // An empty view returns before the status window is shown.
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            ssi.Show();
            try
            {
                foreach (DataRowView dr in dataView)
                {
                    // Each visit is reloaded by its SeStatisticalVisitID. It is sent only when the
                    // first table of the loaded set has rows, so visits that load nothing are
                    // skipped.
                    DataSet dsToValidate = GetStatisticalVisitsToSubmit(int.Parse(dr["SeStatisticalVisitID"].ToString()));
                    if (dsToValidate.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V3(dr, dsToValidate);
                }
                // The window is closed on success here and in the catch block on failure, because
                // this method has no finally block.
                ssi.Close();
            }
            catch (Exception ex)
            {
                ssi.Close();
                throw ex;
            }
        }

        /// <summary>
        /// Follows the same row preparation, validation, status-D check and messages as
        /// ValidateRequest_V3. The differences are that it calls TandenValidateClaimRequest_V4 and
        /// uses the V4 response and status types, so the two methods must be changed together.
        /// </summary>
        public object ValidateRequest_V4(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount,
            bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode,
            Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse4Type vcr = null;
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicID = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
                // The provider ID follows the V3 rule: a personal number without hyphens, or the
                // organization number for a non-empty country code other than SE.
                string webUserID = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                    webUserID = OpusGlobal.Instance().ActiveEmployee.OrgNo;

                // With no claim rows, null is returned without showing a window or dialog.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    ssi.Show();
                    Application.DoEvents();

                    DataRow dr = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    dr["ClinicID"] = clinicID;
                    dr["ProviderSocialInsuranceNo"] = webUserID;

                    if (setTeeth)
                    {
                        dr["TeethCount"] = teethCount;
                        dr["UntreatedTeethCount"] = untreatedTeehCount;
                    }

                    dr["ATBUsageCount"] = noOfATBUsage;
                    dr["ATBAmount"] = ATBAmount;

                    if (STBCause > 0)
                    {
                        dr["STBAmount"] = STBAmount;
                        dr["STBCause"] = STBCause;
                    }

                    dr["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow dr2 in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // New treatment rows are forced to Added, as in V3, so the service
                            // treats them as inserts.
                            if (Functions.NotDBNullInt(dr2["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                dr2.AcceptChanges();
                                dr2.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                dr2["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }

                    string orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
                    vcr = TandenValidateClaimRequest_V4(orgNo, ref dsClaim, claimMode);
                    ssi.Close();
                    // A null V4 response ends the method before any result message is shown.
                    if (vcr == null)
                        return null;

                    bool successfull = true;

                    if (vcr.itemresult != null)
                    {
                        for (int i = 0; i < vcr.itemresult.Length; i++)
                        {
                            // Only the status D from the TandenV4 enum marks the result as not
                            // approved.
                            if (vcr.itemresult[i].status == OPUS.DataAccess.Dental.TandenV4.ValidateClaimItemStatusType.D)
                            {
                                successfull = false;
                            }
                        }
                    }

                    if (successfull && showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!successfull)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                // The V4 response is returned as object, so callers must cast it to
                // ValidateClaimResponse4Type.
                return vcr;
            }
            catch (OpusException ex)
            {
                ssi.Close();
                throw ex;
            }
            finally
            {
                if (ssi != null)
                {
                    ssi.Close();
                }
            }

        }

        /// <summary>
        /// Get info about on FK.respons
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetSeFKResponseMessageByID_V3(int SeFKResponseMessageID)
        {
            // The response getters from here on call service methods without the _V3 suffix,
            // passing only the ID they receive.
            return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID(SeFKResponseMessageID);
        }


        public DataSet TandenGetErrorResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
        }

        public DataSet TandenGetSubmitClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
        }

        public Guid TandenTestConnectivity_V3(string organizationNo)
        {
            // Testing connectivity requires a selected customer of type License. The round trip
            // below requires only an active business with a positive actor ID, and both return
            // Guid.Empty otherwise.
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.License))
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }
            return System.Guid.Empty;
        }

        public Guid TandenTestRoundTrip_V3(string organizationNo, string clinicID, string dentistID)
        {
            // The clinic and dentist IDs are forwarded as given and are not checked against the
            // active business.
            if (OpusGlobal.Instance().ActiveBusiness.ActorID > 0)
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }
            return System.Guid.Empty;
        }

    }
}
